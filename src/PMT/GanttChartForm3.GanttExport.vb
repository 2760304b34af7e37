' Event handlers for a Gantt planning form: they validate edits to the factor grid, size and
' rebuild the two grids for a chosen column count, and route context-menu actions to export, print
' and clipboard helpers. Accepting a factor edit writes into Geometry.UiDefaults.Factors, then
' clears ListGrid and resets and redraws GanttChart so the chart follows the new values.
' ApplyColumnCount sets _columnIndex, and ResizeColumnsToFit uses it to share the grid width. The
' print and SVG-save paths set _isExporting (True and False) before calling WriteSvgReport.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class GanttChartForm3
    Inherits Form

#Region "POM: subclasses, etc."

#Region "agp: grid"
    ' ==========================================================
    Private Sub OnGridValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles glsys.ValidateEdit

        Dim tmpVal As Single

        ' Only header rows 0 to 2 and data columns 1 to _columnIndex are checked here; edits
        ' anywhere else pass through uncancelled.
        If e.Col > 0 And e.Col <= _columnIndex And e.Row <= 2 Then
            If IsNumeric(MainGrid.Editor.Text) Then
                tmpVal = CSng(MainGrid.Editor.Text)
                If tmpVal >= 0 Then
                    ' The value goes into the Factors array at MainGrid.Row, the grid's current
                    ' row, not e.Row; the grid and chart are then rebuilt and the method exits
                    ' without cancelling, so the edit is kept.
                    CType(Geometry.UiDefaults.Factors, Single())(MainGrid.Row) = tmpVal
                    ClearGrid(ListGrid)
                    ResetGantt(GanttChart)
                    RefreshGantt(GanttChart)
                    Exit Sub
                End If
            End If

            ' Non-numeric or negative input lands here: the editor text is blanked and the edit is
            ' cancelled.
            MsgBox("Value may not be changed!", MsgBoxStyle.Critical, Me.Text)
            MainGrid.Editor.Text = ""
            e.Cancel = True
        End If
    End Sub

#End Region

#Region "Page: Exp. Calculation"
    Private Sub ResizeColumnsToFit(sender As Object, e As EventArgs) Handles MyBase.Resize

        Dim colCount As Integer
        Dim i As Integer

        Try
            ' Sizes SizerPanel's row 1 to three MainGrid rows; any failure is swallowed so
            ' resizing never stops.
            SizerPanel.Grid.Rows(1).Size = MainGrid.Rows(0).HeightDisplay * 3
        Catch ex As Exception
        End Try

        ' A zero count is replaced by 10, which also changes the shared _columnIndex.
        If _columnIndex = 0 Then
            _columnIndex = 10
        End If
        ' At most 20 columns share the width, even if _columnIndex is larger.
        colCount = Math.Min(_columnIndex, 20)

        With MainGrid
            .Cols(0).Width = 150
            For i = 1 To .Cols.Count - 1
                ' Column 0 keeps 150 pixels and the rest split the remainder evenly, e.g. client
                ' width 950 with 8 columns gives (950 - 150) / 8 = 100 pixels each.
                .Cols(i).Width = CInt((.ClientSize.Width - 150) / colCount)
            Next
        End With

        With ListGrid
            .Cols(0).Width = 150
            For i = 1 To .Cols.Count - 1
                .Cols(i).Width = CInt((.ClientSize.Width - 150) / colCount)
            Next
        End With
    End Sub

    Private Sub ApplyColumnCount(sender As Object, e As EventArgs) Handles NAUF.LostFocus

        Dim i As Integer

        ' Val reads the leading number and CInt rounds it, so "7.6" gives 8 and "abc" gives 0,
        ' which falls to the reset branch below.
        _columnIndex = CInt(Val(NAUF.Text))
        If _columnIndex > 0 Then
            If _columnIndex <= 20 Then
                Button1.Enabled = True
                NAUF.Enabled = True

                MainGrid(0, 0) = Localization.SharedState.CornerText
                MainGrid(1, 0) = Localization.SharedState.RowLabelPrefix & GetResourceObject(30856)
                MainGrid(2, 0) = Localization.SharedState.RowLabelPrefix & GetResourceObject(120364)
                ' MainGrid gets one label column plus one column per item, numbered 1 to
                ' _columnIndex in row 0.
                MainGrid.Cols.Count = _columnIndex + 1

                For i = 1 To _columnIndex
                    MainGrid(0, i) = i.ToString()
                Next
                For i = _columnIndex + 1 To MainGrid.Cols.Count - 1
                    MainGrid(0, i) = ""
                    MainGrid(1, i) = ""
                    MainGrid(2, i) = ""
                Next

                ' ListGrid is emptied and given the same column layout; _barCount = -1 marks that
                ' no bars are held.
                ListGrid.Rows.Count = 0
                ListGrid.Cols.Count = _columnIndex + 1
                _barCount = -1
                ResizeColumnsToFit(Nothing, Nothing)
            Else
                ' Counts above 20 only show the range hint; _columnIndex keeps the too-large
                ' value, which ResizeColumnsToFit caps at 20.
                SetHelperIndexedProperty(NAUF, 20, Localization.SharedState.RangeHint)
            End If
        Else
            ' Zero or negative input is forced back to 3, shown in NAUF together with the range
            ' hint.
            _columnIndex = 3
            SetHelperProperty(NAUF, 3, Localization.SharedState.RangeHint)
            NAUF.Text = Format(3)
        End If
    End Sub
#End Region

#Region "Kontextmenü"
    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ' Acts on whichever grid opened the context menu, passing the shared resource 2540 to the
        ' helper.
        ApplyHelperOperation(CType(GridContextMenu.SourceControl, C1FlexGrid), GetResourceObject(2540))
    End Sub

    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
        ApplyHelperCommand(CType(GridContextMenu.SourceControl, C1FlexGrid), GetResourceObject(2540))
    End Sub

    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles KopierenToolStripMenuItem.Click

        Dim rowCount As Integer, colCount As Integer

        ' The source grid is identified by comparing its control name with resource strings; if
        ' neither matches, rowCount and colCount stay 0.
        If GridContextMenu.SourceControl.Name = CStr(GetResourceObject(32502)) Then
            rowCount = ListGrid.Rows.Count
            colCount = ListGrid.Cols.Count
        ElseIf GridContextMenu.SourceControl.Name = CStr(GetResourceObject(1318)) Then
            rowCount = MainGrid.Rows.Count
            colCount = MainGrid.Cols.Count
        End If

        CopyGrid(CType(GridContextMenu.SourceControl, C1FlexGrid), rowCount, colCount)
    End Sub

    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click

        Dim rowCount As Integer, colCount As Integer

        If GridContextMenu.SourceControl.Name = CStr(GetResourceObject(32502)) Then
            rowCount = ListGrid.Rows.Count
            colCount = ListGrid.Cols.Count
        ElseIf GridContextMenu.SourceControl.Name = CStr(GetResourceObject(1318)) Then
            rowCount = MainGrid.Rows.Count
            colCount = MainGrid.Cols.Count
        End If

        CopyGridAsTex(CType(GridContextMenu.SourceControl, C1FlexGrid), rowCount, colCount)
    End Sub
#End Region

    Private Sub OnSaveImageClick(sender As Object, e As EventArgs) Handles GanttChartSpeichernToolStripMenuItem.Click
        'Speichern
        POMGanttSpeichern()
    End Sub

    Private Sub OnPrintImageClick(sender As Object, e As EventArgs) Handles GanttChartdruckenToolStripMenuItem.Click

        Dim fileName As Object

        ' Printing sets _isExporting to True and writes the SVG report to a fixed file in the
        ' user's Personal folder.
        _isExporting = True
        fileName = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & GetResourceObject(120372)
        WriteSvgReport(CStr(fileName))
    End Sub

    Private Sub OnCopyImageClick(sender As Object, e As EventArgs) Handles GanttChartkopierenToolStripMenuItem.Click
        POMGanttKopieren()
    End Sub

    Public Sub POMGanttKopieren()
        CopyChartToClipboard(GanttChart)
    End Sub

    Private Sub ExportGanttImage(sender As Object, e As EventArgs) Handles GanttChartSpeichernToolStripMenuItemSVG.Click
        ' Speichern Als
        Dim dlg_SaveAs As SaveFileDialog = New SaveFileDialog

        ' The save-as path sets _isExporting to False before the report is written.
        _isExporting = False
        With dlg_SaveAs
            .Filter = "SVG-Dateien (*.svg)|*.svg"
            .DefaultExt = "svg"
            .FileName = "= unbenannt ="
            .OverwritePrompt = True
            .CheckPathExists = True
            .RestoreDirectory = False
            .ValidateNames = True
        End With

        If dlg_SaveAs.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ' Nothing is written when the chart is hidden, even after the dialog returns OK.
            If GanttChart.Visible Then
                GetImageFormat(dlg_SaveAs.FilterIndex)
                WriteSvgReport(dlg_SaveAs.FileName)
            End If
        End If
    End Sub

    Public Sub POMGanttSpeichern()
        POMsaveImageAs()
    End Sub

#Region "weitere Button"
    ' = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = 
    ' Get ImageFormat using int:

    Private Function GetImageFormat(ByVal a As Integer) As System.Drawing.Imaging.ImageFormat
        Dim i As Integer
        Dim imgFmt As System.Drawing.Imaging.ImageFormat = Nothing

        i = a
        ' FilterIndex counts from 1, so the first filter entry maps to Png; indexes outside 1 to 5
        ' also fall back to Png.
        Select Case i
            Case 1
                imgFmt = System.Drawing.Imaging.ImageFormat.Png
            Case 2
                imgFmt = System.Drawing.Imaging.ImageFormat.Gif
            Case 3
                imgFmt = System.Drawing.Imaging.ImageFormat.Jpeg
            Case 4
                imgFmt = System.Drawing.Imaging.ImageFormat.Bmp
            Case 5
                imgFmt = System.Drawing.Imaging.ImageFormat.Emf
            Case Else
                imgFmt = System.Drawing.Imaging.ImageFormat.Png
        End Select

        GetImageFormat = imgFmt
    End Function
#End Region
#End Region

End Class
End Namespace
