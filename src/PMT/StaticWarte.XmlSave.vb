' Writes the period table and four scalar settings to a text file line by line, and reloads such a
' file into three grids from the menu. Every line written is assembled from resource fragments
' around values formatted with resource format strings. Both methods share _periodCount and the
' 1-based arrays FirstColumnValues, SecondColumnValues, ThirdColumnCodes and LastColumnValues,
' indexed 1 to _periodCount. The open handler records the chosen path, calls OpenXMLFile, then
' clears and resizes the grids from that shared state.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class StaticWarte
    Inherits System.Windows.Forms.Form

    Public Sub SaveXMLFile(ByVal PfadDateiName As String)
        Dim iDateiNr As Integer
        Dim schreibstring As String
        Dim j As Integer

        Space(1024)

        ' FreeFile supplies an unused file number, and OpenMode.Output creates the file or
        ' overwrites an existing one.
        iDateiNr = FreeFile()
        FileOpen(iDateiNr, PfadDateiName, OpenMode.Output)
        Try

        schreibstring = LTrim(GetResourceObject(25404))
        PrintLine(iDateiNr, schreibstring)

        PrintLine(iDateiNr, GetResourceObject(25450))

        PrintLine(iDateiNr, GetResourceObject(25518))

        PrintLine(iDateiNr, GetResourceObject(289336))

        ' The period count is written before the per-period blocks, so a reader knows how many
        ' blocks follow.
        schreibstring = LTrim(GetResourceObject(46124) & Format(_periodCount, GetResourceObject(2254)) & GetResourceObject(46172))
        PrintLine(iDateiNr, schreibstring)
        schreibstring = LTrim(GetResourceObject(289366) & Format(Tolerance, GetResourceObject(5492)) & GetResourceObject(289408))
        PrintLine(iDateiNr, schreibstring)
        schreibstring = LTrim(GetResourceObject(282278) & Format(Offset, GetResourceObject(6982)) & GetResourceObject(282320))
        PrintLine(iDateiNr, schreibstring)
        schreibstring = LTrim(GetResourceObject(289440) & Format(Threshold, GetResourceObject(6982)) & GetResourceObject(289482))
        PrintLine(iDateiNr, schreibstring)

        PrintLine(iDateiNr, GetResourceObject(289514))

        ' Writes one block per period, from 1 to _periodCount. A count of zero or less writes no
        ' blocks but still writes the header and footer lines.
        For j = 1 To _periodCount
            PrintLine(iDateiNr, GetResourceObject(25742))
            PrintLine(iDateiNr, GetResourceObject(25766) & Format(j, GetResourceObject(2254)) & GetResourceObject(25806))
            PrintLine(iDateiNr, GetResourceObject(289544) & Format(FirstColumnValues(j), GetResourceObject(2440)) & GetResourceObject(289584))
            PrintLine(iDateiNr, GetResourceObject(289616) & Format(SecondColumnValues(j), GetResourceObject(2440)) & GetResourceObject(289658))
            PrintLine(iDateiNr, GetResourceObject(289692) & Format(ThirdColumnCodes(j), GetResourceObject(2440)) & GetResourceObject(289742))
            PrintLine(iDateiNr, GetResourceObject(294878) & Format(LastColumnValues(j), GetResourceObject(2440)) & GetResourceObject(294926))
            PrintLine(iDateiNr, GetResourceObject(47378) & Format(LastColumnValues(j), GetResourceObject(2440)) & GetResourceObject(47428))
            PrintLine(iDateiNr, GetResourceObject(26110))
        Next j

        PrintLine(iDateiNr, GetResourceObject(289784))

        PrintLine(iDateiNr, GetResourceObject(289816))

        schreibstring = LTrim(GetResourceObject(26210))
        PrintLine(iDateiNr, schreibstring)

        Finally
        ' The Finally block closes the file even when formatting or writing throws, so the file
        ' number is released.
        FileClose(iDateiNr)
        End Try

        ' The flag is cleared only after the write finishes, because an exception skips this line.
        Geometry.UiDefaults.ShowWarnings2 = False
    End Sub

    Private Sub OnOpenFileClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ÖffnenToolStripMenuItem.Click
        Dim sPfadDateiName As String
        Dim fdMittelwert As System.Windows.Forms.OpenFileDialog
        Dim i As Integer
        Dim rng As C1.Win.C1FlexGrid.CellRange

        fdMittelwert = OpenFileDialog1
        fdMittelwert.DefaultExt = GetResourceObject(25320)
        fdMittelwert.Filter = GetResourceObject(289250)
        fdMittelwert.Title = Localization.SharedState.FileFilter
        ' An empty stored path falls back to a default file name from resources. Otherwise the
        ' dialog opens on the last file used.
        If _currentFilePath = "" Then
            fdMittelwert.FileName = GetResourceObject(289848)
        Else
            fdMittelwert.FileName = _currentFilePath
        End If

        If fdMittelwert.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            sPfadDateiName = fdMittelwert.FileName
            _currentFilePath = sPfadDateiName
            OpenXMLFile(sPfadDateiName)
            Geometry.UiDefaults.CurrentFilePath = _currentFilePath
            Me.Text = Geometry.UiDefaults.TitleText & GetResourceObject(2414) & Geometry.UiDefaults.CurrentFilePath
        End If

        ' This check runs whether or not the dialog was confirmed, and only the _isCancelled flag
        ' stops the grid rebuild.
        If _isCancelled Then
            Exit Sub
        End If

        ProtGrid.Clear()
        ' The protocol grid gets one column per period plus one, and at least 6 columns, with ten
        ' rows per period plus ten. For 3 periods that is 6 columns and 40 rows; for 8 periods, 9
        ' columns and 90 rows.
        ProtGrid.Cols.Count = Math.Max(_periodCount + 1, 6)
        ProtGrid.Rows.Count = 10 * _periodCount + 10

        ' BeginUpdate suppresses repainting until EndUpdate below, so the clear, resize and fill
        ' are shown at once.
        Grid3.BeginUpdate()
        Grid3.Clear()
        Grid3.Cols.Count = 11
        ' Row 0 holds the headers, so rows 1 to _periodCount map directly onto the 1-based array
        ' indices.
        Grid3.Rows.Count = _periodCount + 1

        Grid1.Clear()
        Grid1.Cols.Count = 7
        Grid1.Rows.Count = _periodCount + 10

        ToolStripStatusLabel1.Text = Nothing
        AutoSizeGridColumns(Nothing, Nothing)

        Grid3.SetData(0, 0, GetResourceObject(7742))
        Grid3.SetData(0, 1, GetResourceObject(41188))
        Grid3.SetData(0, 2, GetResourceObject(294966))
        Grid3.SetData(0, 3, GetResourceObject(289890))
        Grid3.SetData(0, 4, GetResourceObject(288784))
        Grid3.SetData(0, 5, GetResourceObject(294994))
        Grid3.SetData(0, 6, GetResourceObject(291420))
        Grid3.SetData(0, 7, GetResourceObject(289914))
        Grid3.SetData(0, 8, GetResourceObject(289220))
        Grid3.SetData(0, 9, GetResourceObject(295020))
        Grid3.SetData(0, 10, GetResourceObject(4696))

        ' Only columns 0 to 3 and 6 are filled here, and the remaining columns stay empty after
        ' Clear.
        For i = 1 To _periodCount
            Grid3.SetData(i, 0, Format(i, GetResourceObject(2254)))
            Grid3.SetData(i, 1, Format(FirstColumnValues(i), GetResourceObject(2254)))
            Grid3.SetData(i, 2, Format(SecondColumnValues(i), GetResourceObject(5492)))
            Grid3.SetData(i, 3, Format(ThirdColumnCodes(i), GetResourceObject(2254)))
            Grid3.SetData(i, 6, Format(LastColumnValues(i), GetResourceObject(2254)))
        Next i

        With Grid3
            ' The range covers the whole header row, from column 0 to the last of the 11 columns.
            rng = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            rng.StyleNew.BackColor = Color.Yellow
            rng.StyleNew.ForeColor = Color.Blue
        End With

        ' The columns are sized a second time, now that the headers and data are present.
        AutoSizeGridColumns(Nothing, Nothing)
        Grid3.EndUpdate()

        Betaziel.Text = GetResourceObject(280508)
    End Sub
End Class
End Namespace
