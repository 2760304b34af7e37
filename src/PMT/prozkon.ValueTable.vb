' Builds two grids on the form: list2 shows a fixed value table and glsys collects sample columns
' that the user types in. WerteTabelle clears list2 down to its header row and picks a two- or
' three-column layout from the menu check state. AddSampleColumn and CheckColumns share
' ColumnCount and CurrentIndex. A column counts as complete only when rows 1 through CurrentIndex
' hold text, and only then is CalculateTable run. Both grids get the same header colours.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class prozkon
    Inherits System.Windows.Forms.Form

    Public Sub WerteTabelle()
        Dim a As Integer
        Dim Bereich As CellRange

        ' The menu item's check state picks the layout: checked gives one value column, unchecked
        ' gives two.
        If XKarteToolStripMenuItem.Checked Then
            With list2
                ' Cutting the grid to one row drops earlier data, so repeated calls don't pile up
                ' rows; the loop then appends nine rows, for a = 2 through 10.
                .Rows.Count = 1
                .Cols.Count = 2
                .Rows.Fixed = 0
                .Cols.Fixed = 0
                ' Each column gets an even share of the visible width, and CInt rounds to even, so
                ' a 301-pixel area gives 150.5, which becomes 150.
                .Cols(0).Width = CInt(.ClientSize.Width / 2)
                .Cols(1).Width = CInt(.ClientSize.Width / 2)
                .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            End With

            list2.SetData(0, 1, "Langfristig Verbraucher")
            For a = 2 To 10
                list2.AddItem(Format(a, "") & "" & Format(ItemsA(a), ""))
            Next
        Else
            With list2
                .Rows.Count = 1
                .Cols.Count = 3
                .Rows.Fixed = 0
                .Cols.Fixed = 0
                .Cols(0).Width = CInt(.ClientSize.Width / 3)
                .Cols(1).Width = CInt(.ClientSize.Width / 3)
                .Cols(2).Width = CInt(.ClientSize.Width / 3)
                .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                .Cols(1).TextAlign = TextAlignEnum.CenterCenter
                .Cols(2).TextAlign = TextAlignEnum.CenterCenter
            End With

            list2.SetData(0, 1, "Festgelder")
            list2.SetData(0, 2, "Tagesgeld")
            For a = 2 To 10
                list2.AddItem(Format(a, "") & "" & Format(ItemsB(a), "") & "" & Format(ItemsC(a), ""))
            Next
        End If

        With list2
            ' Row 0 is restyled across every column, and Cols.Count - 1 covers both layouts.
            Bereich = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            Bereich.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            Bereich.StyleNew.ForeColor = Color.Blue
        End With
    End Sub

    Private Sub AddSampleColumn(sender As Object, e As EventArgs) Handles Button2.Click
        Dim Eingabe As Integer
        Dim Bereich As CellRange

        ' On the first click ColumnCount is 0 and no check runs; after that, any empty cell in the
        ' current column ends the click with nothing changed.
        If ColumnCount > 0 Then
            For x As Integer = 1 To CurrentIndex
                If CStr(glsys.GetData(x, ColumnCount)) = "" Then Exit Sub
            Next
            CalculateTable()
        End If

        ColumnCount += 1

        ' The grid only grows, up to the 20 columns the value table holds. The header row is
        ' restyled so the new column gets the same style.
        If glsys.Cols.Count < ColumnCount + 1 And ColumnCount <= 20 Then
            glsys.Cols.Count = ColumnCount + 1
            With glsys
                Bereich = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                Bereich.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                Bereich.StyleNew.ForeColor = Color.Blue
            End With
            ApplyGridLayout(Nothing, Nothing)
        End If

        If ColumnCount <= 20 Then
            ' The header shows the column's number, so the third column reads 3.
            glsys.SetData(0, ColumnCount, "" & Format(ColumnCount, ""))
            glsys.Row = 1
            glsys.Col = ColumnCount
            glsys.StartEditing(1, ColumnCount)
        Else
            ' The count stays at the 20 filled columns, so the checks keep testing the last one.
            ColumnCount = 20
            Eingabe = MsgBox("Auswahl der Spalten bereits sperren ?", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub CheckColumns(sender As Object, e As EventArgs)
        ' With fewer than two columns nothing is evaluated.
        If ColumnCount < 2 Then Exit Sub

        ' A last column that is completely filled triggers CalculateTable and then Kontrollkarte,
        ' in that order.
        For x As Integer = 1 To CurrentIndex
            If CStr(glsys.GetData(x, ColumnCount)) = "" Then Exit Sub
        Next

        CalculateTable()
        Kontrollkarte()
    End Sub

End Class
End Namespace
