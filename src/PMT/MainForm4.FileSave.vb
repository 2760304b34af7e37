' Handles the save menu command, plus a helper that shows one message line in a grid. Saving asks
' for a target path through SaveFileDialog1 and stores it in FilePath. If the XML format flag is
' set, the path goes to SaveXMLFile. Otherwise the glsys grid is copied into integer arrays and
' written as a sequential text file: counts, per-row values and labels, per-column values and
' labels, then the cell matrix. FormatGrid resets list2 to one unfixed column and fills a single
' styled row with the given text.
Namespace PMT
Partial Public Class MainForm4
    Inherits System.Windows.Forms.Form

    Private Sub OnSaveClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpeichernToolStripMenuItem.Click
        Dim RN As Integer
        Dim CN As Integer
        Dim F As Integer

        Dim FD As SaveFileDialog
        Dim XD As SaveFileDialog

        Dim XFN As String

        If Helpers.FlexGridHelpers.UseXmlFormat Then
            XD = SaveFileDialog1
            With XD
                .DefaultExt = ResolveLocalizedText(25320)
                .Filter = ResolveLocalizedText(268678)
                .Title = Localization.SharedState.XmlFilter
                ' An empty FilePath gets a default suggested name; otherwise the last used path is
                ' offered again.
                If FilePath = "" Then
                    .FileName = ResolveLocalizedText(268748)
                Else
                    .FileName = FilePath
                End If
            End With
            ' On cancel nothing changes, because FilePath is only reassigned after the user
            ' confirms.
            If XD.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            XFN = XD.FileName
            FilePath = XFN
            ' MaxIndex is set before SaveXMLFile runs, for example 4 columns and 3 rows give 7.
            Geometry.UiDefaults.MaxIndex = _columnCount + _rowCount
            SaveXMLFile(XFN)
        Else
            FD = SaveFileDialog1
            With FD
                .DefaultExt = ResolveLocalizedText(268528)
                .Filter = ResolveLocalizedText(268538)
                .Title = Localization.SharedState.XmlFilter
                If FilePath = "" Then
                    .FileName = ResolveLocalizedText(268588)
                Else
                    .FileName = FilePath
                End If
            End With
            If FD.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            ' Stops before FileOpen if the dialog returned OK with an empty name.
            If Len(FD.FileName) = 0 Then
                Exit Sub
            End If
            FilePath = FD.FileName

            ' Val reads the leading number of each glsys text and gives 0 for non-numeric text, so
            ' "12abc" becomes 12 and "" becomes 0. Row _rowCount+1 supplies the per-column values,
            ' and columns _maxColumn+1 and _maxColumn+2 supply the two per-row values.
            For RN = 1 To _rowCount
                For CN = 1 To _maxColumn
                    CellValues(RN, CN) = CInt(Val(glsys(RN, CN)))
                Next
            Next
            For CN = 1 To _maxColumn
                RowValues(CN) = CInt(Val(glsys(_rowCount + 1, CN)))
            Next
            For RN = 1 To _rowCount
                ColumnWidths(RN) = CInt(Val(glsys(RN, _maxColumn + 1)))
                ColumnWidths2(RN) = CInt(Val(glsys(RN, _maxColumn + 2)))
            Next

            ' The Finally block closes the file even if a Print fails, but an error in FileOpen is
            ' raised before the Try starts.
            F = FreeFile()
            FileOpen(F, FilePath, OpenMode.Output)
            Try
            ' Two separator texts are used: the one from 2424 closes the header, each label and
            ' each matrix row, and the one from 5734 follows every other value.
            Print(F, CStr(_rowCount) & ResolveLocalizedText(5734))
            Print(F, CStr(_columnCount) & ResolveLocalizedText(2424))
            For RN = 1 To _rowCount
                Print(F, CStr(ColumnWidths2(RN)) & ResolveLocalizedText(5734))
                Print(F, CStr(ColumnWidths(RN)) & ResolveLocalizedText(5734))
                Print(F, _labels(RN) & ResolveLocalizedText(2424))
            Next
            For CN = 1 To _columnCount
                Print(F, CStr(RowValues(CN)) & ResolveLocalizedText(5734))
                Print(F, _columnLabels(CN) & ResolveLocalizedText(2424))
            Next
            For RN = 1 To _rowCount
                ' The last cell of each row is written separately so it gets the closing
                ' separator; with _columnCount of 1 the inner loop is skipped.
                For CN = 1 To _columnCount - 1
                    Print(F, CStr(CellValues(RN, CN)) & ResolveLocalizedText(5734))
                Next
                Print(F, CStr(CellValues(RN, _columnCount)) & ResolveLocalizedText(2424))
            Next
            Finally
            FileClose(F)
            End Try
        End If

    End Sub

    Private Sub FormatGrid(ByVal GridText As String)
        Dim F As C1.Win.C1FlexGrid.C1FlexGrid
        Dim CR As C1.Win.C1FlexGrid.CellRange

        F = list2
        ' Clearing the rows means that after AddItem the grid holds exactly one row at index 0, so
        ' the styled range covers only that row.
        F.Rows.Count = 0
        F.Rows.Fixed = 0
        F.Cols.Count = 1
        F.Cols.Fixed = 0
        list2.AddItem(GridText)
        CR = list2.GetCellRange(0, F.Rows.Count - 1, 0, F.Cols.Count - 1)
        CR.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
        CR.StyleNew.ForeColor = Color.Blue

        F.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        ' The single column takes the full client width, and Spill lets long text run into empty
        ' neighbouring cells.
        F.Cols(0).Width = CInt(F.ClientSize.Width / 1)
        F.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Spill

        F = Nothing

    End Sub

End Class
End Namespace
