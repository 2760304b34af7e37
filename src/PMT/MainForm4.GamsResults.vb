' Loads the results of a GAMS optimization run into the form and sets which solver-export menu
' entries are visible. GAMSErgebnisEinlesen reads a listing file and maps each result line to a
' row and column through name dictionaries. It stores the parsed values in _cellValues2 and marks
' rows with positive values in _flags. It then copies those flags into glsys, redraws either the
' network or the layout view, and fills the ergeb grid. The click handlers pass a localized
' argument to the AMPL and GAMS writers or start an external process.
Imports System.IO
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class MainForm4
    Inherits System.Windows.Forms.Form

    Public Sub GAMSErgebnisEinlesen()
        Dim VariablenIndex As Dictionary(Of String, Integer)
        Dim GleichungsIndex As Dictionary(Of String, Integer)
        Dim i, Spalte, Zeile As Integer
        Dim Ergebnis, Inhalt As String
        Dim GAMSZeilen() As String
        Dim VariablenZeilen() As String
        Dim betrag As Single
        Dim Datei As OpenFileDialog

        Datei = Me.OpenFileDialog1
        Datei.DefaultExt = CStr(ResolveLocalizedText(10260))
        Datei.Filter = "GAMS Listing(*.lst)|*.lst"
        Datei.Title = "Auswahl GAMS Ergebnisdatei der Modell Besides"
        Datei.FileName = CStr(ResolveLocalizedText(268772))
        Datei.FileName = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & CStr(ResolveLocalizedText(268792))
        If Datei.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        If Len(Datei.FileName) = 0 Then Exit Sub

        ' Names are mapped to 1-based indices; Add throws if a row label or column label appears
        ' twice.
        VariablenIndex = New Dictionary(Of String, Integer)
        GleichungsIndex = New Dictionary(Of String, Integer)
        For i = 1 To BaseOffset
            VariablenIndex.Add(_labels(i), i)
        Next
        For Spalte = 1 To ItemCount
            GleichungsIndex.Add(_columnLabels(Spalte), Spalte)
        Next

        Using Reader As New StreamReader(Datei.FileName)
            Inhalt = Reader.ReadToEnd()
        End Using
        ' Both arrays are cleared so that cells and rows missing from this file read as zero
        ' rather than keeping values from an earlier load.
        Array.Clear(_cellValues2, 0, _cellValues2.Length)
        Array.Clear(_flags, 0, _flags.Length)

        GAMSZeilen = Split(Inhalt, CStr(ResolveLocalizedText(10468)))
        i = 0
        ' Lines are scanned until the terminating marker is found; if no line contains it, the
        ' index runs past the array and throws.
        Do Until GAMSZeilen(i).Contains(CStr(ResolveLocalizedText(10496)))
            VariablenZeilen = Split(GAMSZeilen(i), CStr(ResolveLocalizedText(6976)))
            i += 1
            If VariablenZeilen(0).Contains(CStr(ResolveLocalizedText(10474))) Then
                Ergebnis = VariablenZeilen(1).Replace(CStr(ResolveLocalizedText(2248)), "")
                ' An unknown row or column name raises KeyNotFoundException, which stops the whole
                ' import.
                Zeile = VariablenIndex(Ergebnis)
                Ergebnis = VariablenZeilen(2).Replace(CStr(ResolveLocalizedText(2248)), "")
                Spalte = GleichungsIndex(Ergebnis)
                ' CInt rounds to the nearest even integer, so a listed value of 2.6 becomes 3 and
                ' 2.5 becomes 2.
                _cellValues2(Zeile, Spalte) = CInt(Double.Parse(Trim(VariablenZeilen(3)), System.Globalization.CultureInfo.InvariantCulture))
                ' Any row with at least one positive value is flagged, which later decides glsys
                ' column _maxColumn + 3.
                If _cellValues2(Zeile, Spalte) > 0 Then _flags(Zeile) = 1
            End If
        Loop
        ' The line right after the marker holds the total, read from its second field with
        ' invariant culture.
        i += 1
        Ergebnis = Trim(Split(GAMSZeilen(i), CStr(ResolveLocalizedText(6976)))(1))
        betrag = Single.Parse(Ergebnis, System.Globalization.CultureInfo.InvariantCulture)

        FormatGrid(CStr(Localization.SharedState.GridFormat))
        list2.AddItem(Localization.SharedState.ResultTitle & CStr(ResolveLocalizedText(64242)))
        list2.AddItem(Localization.SharedState.TotalLabel & CStr(ResolveLocalizedText(2432)) & Format(betrag, CStr(ResolveLocalizedText(2254))))

        ' Flags are copied before redrawing, so NetzBild or ComputeLayout/Bild see the newly
        ' flagged rows.
        For i = 1 To _rowCount
            glsys(i, _maxColumn + 3) = _flags(i)
        Next
        FirstPassDone = 1
        If Helpers.FlexGridHelpers.ShowNetwork Then
            IsLoaded = True
            NetzBild()
        Else
            ComputeLayout()
            Bild()
        End If

        For i = 1 To _rowCount
            For Spalte = 1 To _maxColumn
                ergeb.Row = i
                ergeb.Col = Spalte
                ' Zero cells show localized placeholder text instead of a formatted number, so
                ' only nonzero assignments stand out in the grid.
                If _cellValues2(i, Spalte) <> 0 Then
                    ergeb(i, Spalte) = Format(_cellValues2(i, Spalte), CStr(ResolveLocalizedText(2254)))
                Else
                    ergeb(i, Spalte) = CStr(ResolveLocalizedText(33012))
                End If
            Next
            ergeb.Col = 0
        Next

        ' Any exception raised while styling the range is discarded, so loading still reaches
        ' PopulateGrid.
        Try
            ergeb.GetCellRange(1, 1, _rowCount, _columnCount).StyleNew.ForeColor = Color.Red
        Catch ex As Exception
        End Try
        PopulateGrid(Nothing, Nothing)
    End Sub

    Private Sub HandleAmplExportClick(ByVal sender As Object, ByVal e As EventArgs) Handles AMPLDateilokalErzeugenToolStripMenuItem.Click
        ' The NEOS variant below differs only in the localized argument passed to
        ' AMPLDateiSchreiben.
        AMPLDateiSchreiben(CStr(ResolveLocalizedText(7058)))
    End Sub

    Private Sub HandleAmplExportAltClick(ByVal sender As Object, ByVal e As EventArgs) Handles AMPLDateiNeosErzeugenToolStripMenuItem.Click
        AMPLDateiSchreiben(CStr(ResolveLocalizedText(7072)))
    End Sub

    Private Sub OnOnlineOptimizeClick(ByVal sender As Object, ByVal e As EventArgs) Handles OnlineOptimierenToolStripMenuItem.Click
        ' A failed start is reported to the user.
        Try
            ' The target comes from localized text and is started through the shell.
            Process.Start(CStr(ResolveLocalizedText(7084)))
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Private Sub HandleGamsModelExportClick(ByVal sender As Object, ByVal e As EventArgs) Handles GAMSDateiErzeugenToolStripMenuItem.Click
        ' Passes the same localized argument as the local AMPL export.
        GAMSModellSchreiben(CStr(ResolveLocalizedText(7058)))
    End Sub

    ''' <summary>
    ''' Each flag controls one group of entries: IsLockedFlag controls the AMPL and online items,
    ''' IsActiveFlag controls the GAMS items, and IsDirtyFlag controls the Python item.
    ''' </summary>
    Public Sub MIPanschalten()
        ' The parent Optimierung menu is only hidden, never shown, and only when all three flags
        ' are off.
        If Not Geometry.UiDefaults.IsLockedFlag And Not Geometry.UiDefaults.IsActiveFlag And Not Geometry.UiDefaults.IsDirtyFlag Then
            Me.OptimierungToolStripMenuItem.Visible = False
        End If
        If Geometry.UiDefaults.IsLockedFlag Then
            Me.AMPLDateilokalErzeugenToolStripMenuItem.Visible = True
            Me.AMPLDateiNeosErzeugenToolStripMenuItem.Visible = True
            Me.OnlineOptimierenToolStripMenuItem.Visible = True
        Else
            Me.AMPLDateilokalErzeugenToolStripMenuItem.Visible = False
            Me.AMPLDateiNeosErzeugenToolStripMenuItem.Visible = False
            Me.OnlineOptimierenToolStripMenuItem.Visible = False
        End If
        If Geometry.UiDefaults.IsActiveFlag Then
            Me.GAMSDateiErzeugenToolStripMenuItem.Visible = True
            Me.GAMSResultEinlesenToolStripMenuItem2.Visible = True
        Else
            Me.GAMSDateiErzeugenToolStripMenuItem.Visible = False
            Me.GAMSResultEinlesenToolStripMenuItem2.Visible = False
        End If
        ' The separator is only ever hidden here, so it stays visible only when IsDirtyFlag is set
        ' and at least one of the other two flags is also set.
        If Not Geometry.UiDefaults.IsLockedFlag And Not Geometry.UiDefaults.IsActiveFlag Then
            Me.PythonToolStripSeparator.Visible = False
        End If
        If Geometry.UiDefaults.IsDirtyFlag Then
            Me.PythonModellToolStripMenuItem.Visible = True
        Else
            Me.PythonToolStripSeparator.Visible = False
            Me.PythonModellToolStripMenuItem.Visible = False
        End If
    End Sub
End Class

End Namespace
