Imports C1.Win.FlexChart
Imports C1.Win.C1FlexGrid
Imports System.Math
Namespace PMT
Partial Public Class MainForm4
    Inherits Form
    Dim _totalRowMode As Integer

#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Disable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück

    ''' <summary>
    ''' Header cells only relabel both grids and redraw, then leave early. Body cells go either into
    ''' _cellValues or into the per-row and per-column arrays, and the result is redrawn.
    ''' </summary>
    Private Sub OnGridValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles glsys.ValidateEdit '' Flex.ValidateEdit
        Dim g, i, j As Integer
        Dim Flex As C1FlexGrid = CType(glsys, C1FlexGrid)
        g = e.Row
        i = e.Col
        If e.Col = 0 Then
            _labels(g) = Flex.Editor.Text
            Geometry.UiDefaults.LabelTexts(g) = Flex.Editor.Text
            glsys.SetData(g, 0, Flex.Editor.Text)
            ergeb.SetData(g, 0, Flex.Editor.Text)
            If Helpers.FlexGridHelpers.ShowNetwork Then
                NetzBild()
            Else
                Bild()
            End If
            Exit Sub
        End If
        If e.Row = 0 Then
            _columnLabels(i) = Flex.Editor.Text
            ' LabelTexts keeps row labels at 1.._rowCount and column labels after them, so with
            ' _rowCount = 5, column 3 lands at index 8.
            Geometry.UiDefaults.LabelTexts(_rowCount + i) = Flex.Editor.Text
            glsys.SetData(0, e.Col, Flex.Editor.Text)
            ergeb.SetData(0, e.Col, Flex.Editor.Text)
            If Helpers.FlexGridHelpers.ShowNetwork Then
                NetzBild()
            Else
                Bild()
            End If
            Exit Sub
        End If

        ErrorProvider1.SetError(glsys, "")
        ' Body cells hold numbers (NumeinFG lets only digits in), so text that is no number, as
        ' an emptied cell, is refused and the editor stays open.
        If Not IsNumeric(Flex.Editor.Text) Then
            e.Cancel = True
            Exit Sub
        End If
        IsLoaded = False
        If e.Row <= BaseOffset And e.Col <= ItemCount Then
            ' CDbl parses with the current culture; the result is then rounded to an Integer.
            _cellValues(e.Row, e.Col) = CInt(CDbl(Flex.Editor.Text))
        Else
            For i = 1 To _maxColumn + 3
                ergeb.SetData(0, 0, ResolveLocalizedText(268462))
                If i <= _maxColumn Then
                    ergeb.SetData(0, i, Geometry.UiDefaults.LabelTexts(_rowCount + i))
                Else
                    ergeb.SetData(0, i, "")
                End If
            Next
            For g = 1 To TotalRowCount
                If g <= _rowCount Then
                    ' When _totalRowMode is -1, the last label row shows a fixed localized caption
                    ' instead of its own label.
                    If g = _rowCount And _totalRowMode = -1 Then
                        ergeb.SetData(g, 0, ResolveLocalizedText(268452))
                    Else
                        ergeb.SetData(g, 0, Geometry.UiDefaults.LabelTexts(g))
                    End If
                Else
                    ergeb.SetData(g, 0, "")
                End If
            Next
            ' Every body cell of ergeb gets the same localized text, replacing whatever values it
            ' showed.
            For g = 1 To _rowCount
                For i = 1 To _maxColumn
                    ergeb.SetData(g, i, ResolveLocalizedText(33012))
                Next
            Next

            ' The tests below are separate Ifs, so a cell that matches several of them updates
            ' every matching array in this order.
            If e.Col = HeaderColumn Then
                ' The text must parse as a number here before the flag comparison below is
                ' reached. CInt rounds half to even, so "2.5" stores 2 and "3.5" stores 4.
                ColumnValues(e.Row) = CInt(CDbl(Flex.Editor.Text))
                Categories(e.Row) = ColumnValues(e.Row)
                If Flex.Editor.Text <> ResolveLocalizedText(2254) Then
                    _flags(e.Row) = 1
                Else
                    _flags(e.Row) = 0
                End If
            End If
            If e.Col = DataStartColumn Then
                If Flex.Editor.Text <> ResolveLocalizedText(2254) Then
                    _flags(e.Row) = 1
                Else
                    _flags(e.Row) = 0
                End If
            End If
            If e.Col = LastColumn Then
                ColumnWidths2(e.Row) = CInt(Flex.Editor.Text)
            End If
            ' This test uses the edited row. Any cell in row KeyColumn stores its value per
            ' column, and Categories keeps column entries after the first BaseOffset slots: with
            ' BaseOffset = 10, column 2 writes Categories(12).
            If e.Row = KeyColumn Then
                ColumnIndices(e.Col) = CInt(Flex.Editor.Text)
                Categories(BaseOffset + e.Col) = ColumnIndices(e.Col)
            End If
        End If

        ' This runs after all arrays are updated and before the chart is redrawn.
        ResetMatrix()
        Button1.Text = Localization.SharedState.CalculateCaption
        If Helpers.FlexGridHelpers.ShowNetwork Then
            ' g and i were overwritten by the loops above, so they are reloaded from the event
            ' before indexing Slots.
            g = e.Row
            i = e.Col
            ' Slots uses the same column offset as LabelTexts: with _rowCount = 5, an edit in
            ' column 2 writes Slots(row, 7).
            j = _rowCount + i
            Geometry.UiDefaults.Slots(g, j) = CSng(Flex.Editor.Text)
            NetzBild()
        Else
            ' The plain chart needs ComputeLayout before Bild. The net chart reads Slots directly.
            ComputeLayout()
            Bild()
        End If

    End Sub


#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück
#Enable Warning BC42105 ' Die Funktion gibt nicht für alle Codepfade einen Wert zurück


End Class
End Namespace
