' Handles the context-menu and toolbar actions for the grids and the AddFlow diagram: grid
' printing, Excel saving, plain and TeX clipboard copies, and diagram export to the clipboard, the
' printer, image files and SVG. Grid handlers take their grid from the context menu's
' SourceControl, so the menu must have been opened over a C1FlexGrid or the cast fails. Both copy
' handlers pick row and column counts by matching that control's name against three grids. Diagram
' exports go through ExportFlowMetafile, and saving or SVG export only proceeds when AddFlow1 is
' visible and the dialog returns OK.
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow
Imports C1.Win.FlexChart
Imports C1.Chart


Namespace PMT
Partial Public Class MainForm5
    Inherits Form

    ''' <summary>
    ''' Passes the grid the menu was opened on, plus a looked-up value, to the print helper; the
    ''' Excel handler below follows the same pattern with a different helper.
    ''' </summary>
    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
        SetHelperValue(CType(GetContextMenuStrip1(Me).SourceControl, C1FlexGrid), ConvertIndexToValue(2540))
    End Sub

    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        AssignHelperValue(CType(GetContextMenuStrip1(Me).SourceControl, C1FlexGrid), ConvertIndexToValue(2540))
    End Sub

    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles KopierenToolStripMenuItem.Click

        Dim rowCount As Integer = 0
        Dim colCount As Integer = 0

        ' Names are tested in order and the first match takes the full Rows.Count and Cols.Count
        ' of that grid; if no name matches, both counts stay 0 and the range call receives 0, 0.
        If GetContextMenuStrip1(Me).SourceControl.Name = ConvertIndexToValue(1318) Then
            rowCount = GetSystemGrid(Me).Rows.Count
            colCount = GetSystemGrid(Me).Cols.Count
        ElseIf GetContextMenuStrip1(Me).SourceControl.Name = ConvertIndexToValue(32502) Then
            rowCount = GetGrid1(Me).Rows.Count
            colCount = GetGrid1(Me).Cols.Count
        ElseIf GetContextMenuStrip1(Me).SourceControl.Name = ConvertIndexToValue(32454) Then
            rowCount = GetGrid2(Me).Rows.Count
            colCount = GetGrid2(Me).Cols.Count
        End If

        ' The grid passed is the menu's source control itself, while the counts come from
        ' whichever named grid matched.
        ApplyGridRange(CType(GetContextMenuStrip1(Me).SourceControl, C1FlexGrid), rowCount, colCount)

    End Sub

    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click

        Dim rowCount As Integer = 0
        Dim colCount As Integer = 0

        ' Same name matching as OnCopyClick; only the final range call differs.
        If GetContextMenuStrip1(Me).SourceControl.Name = ConvertIndexToValue(1318) Then
            rowCount = GetSystemGrid(Me).Rows.Count
            colCount = GetSystemGrid(Me).Cols.Count
        ElseIf GetContextMenuStrip1(Me).SourceControl.Name = ConvertIndexToValue(32502) Then
            rowCount = GetGrid1(Me).Rows.Count
            colCount = GetGrid1(Me).Cols.Count
        ElseIf GetContextMenuStrip1(Me).SourceControl.Name = ConvertIndexToValue(32454) Then
            rowCount = GetGrid2(Me).Rows.Count
            colCount = GetGrid2(Me).Cols.Count
        End If

        ResizeGridRange(CType(GetContextMenuStrip1(Me).SourceControl, C1FlexGrid), rowCount, colCount)

    End Sub

    Public Sub ChartSpeichern()

        ' Saving the chart is delegated entirely to saveImageAs.
        Me.saveImageAs()

    End Sub

    Public Sub ChartClipboard()

        '---Metadatei als Kopie ins Clipboard
        Dim metafile As System.Drawing.Imaging.Metafile

        ' Every item is selected before the export and deselected afterwards, so after the call no
        ' item is selected, whatever the selection was before.
        For Each itm As Lassalle.Flow.Item In Me.AddFlow1.Items
            SetItemSelected(itm, True)
        Next

        metafile = CType(ExportFlowMetafile(Me.AddFlow1, True, True, False), System.Drawing.Imaging.Metafile)

        ' The metafile goes to the clipboard with the form's window handle as owner.
        CopyMetafileToClipboard(Me.Handle, metafile)

        For Each itm As Lassalle.Flow.Item In Me.AddFlow1.Items
            SetItemSelected(itm, False)
        Next

    End Sub

    Public Sub ChartDrucken()

        '--- Drucken

        Dim rp As Lassalle.PrnFlow.PrnFlow


        'Printer init.
        rp = New Lassalle.PrnFlow.PrnFlow()

        ' The print object is set to fit the page before the page setup dialog is shown; the
        ' diagram is then printed and AddFlow1 redrawn.
        SetPrintFitToPage(rp, True)

        ConvertSizeToSizeF(Me.getSize)

        ShowPageSetup(rp)

        PrintFlowDiagram(rp, Me.AddFlow1)

        RedrawControl(Me.AddFlow1)

    End Sub

    ''' <summary>
    ''' Width and height come from UiDefaults.LevelCount and SlotCount; any exception while reading
    ''' them yields Size.Empty, that is 0 by 0.
    ''' </summary>
    Public Function getSize() As System.Drawing.Size
        '--- Größe zurückgeben.
        Dim size As New System.Drawing.Size
        Try
            size.Width = Geometry.UiDefaults.LevelCount
            size.Height = Geometry.UiDefaults.SlotCount
        Catch ex As Exception
            size = System.Drawing.Size.Empty
        End Try
        Return size
    End Function
    ''' <summary>
    ''' On an exception the rectangle falls back to origin 0, 0 with AddFlow1's current width and
    ''' height.
    ''' </summary>
    Public Function getRect() As System.Drawing.Rectangle
        Dim rect As New System.Drawing.Rectangle
        Try
            rect.X = Geometry.UiDefaults.ColumnCount
            rect.Y = Geometry.UiDefaults.BatchSize
            rect.Width = Geometry.UiDefaults.LevelCount
            rect.Height = Geometry.UiDefaults.SlotCount
        Catch ex As Exception
            rect.X = 0
            rect.Y = 0
            If Me.AddFlow1.Visible Then
                rect.Width = Me.AddFlow1.Width
                rect.Height = Me.AddFlow1.Height
            Else
                rect.Width = Me.AddFlow1.Width
                rect.Height = Me.AddFlow1.Height
            End If
        End Try
        Return rect
    End Function
    ''' <summary>
    ''' True selects Bmp and False selects Wmf.
    ''' </summary>
    Public Function getFormat(ByVal Flag As Boolean) As System.Drawing.Imaging.ImageFormat
        Dim FORMAT As System.Drawing.Imaging.ImageFormat
        If Flag Then
            FORMAT = System.Drawing.Imaging.ImageFormat.Bmp
        Else
            FORMAT = System.Drawing.Imaging.ImageFormat.Wmf
        End If
        Return FORMAT
    End Function

    Private Function GetImageFormat(ByVal RES As Integer) As System.Drawing.Imaging.ImageFormat

        Dim l_format As Imaging.ImageFormat

        ' SaveFileDialog numbers FilterIndex from 1; 2 gives Gif, 3 Jpeg, 4 Png, 5 Bmp, while 1
        ' and any other value, for example 6, give Png.
        Select Case RES
            Case 2
                l_format = Imaging.ImageFormat.Gif

            Case 3
                l_format = Imaging.ImageFormat.Jpeg

            Case 4
                l_format = Imaging.ImageFormat.Png

            Case 5
                l_format = Imaging.ImageFormat.Bmp

            Case 1
                l_format = Imaging.ImageFormat.Png
            Case Else
                l_format = Imaging.ImageFormat.Png
        End Select

        GetImageFormat = l_format

    End Function

    ''' <summary>
    ''' Cancelling the dialog or a hidden AddFlow1 leaves the method without writing anything.
    ''' </summary>
    Public Sub saveImageAs()

        Dim metafile As Object
        Dim l_SaveFileDialog As System.Windows.Forms.SaveFileDialog

        l_SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        l_SaveFileDialog.Filter = ConvertIndexToValue(35416)
        l_SaveFileDialog.DefaultExt = ConvertIndexToValue(2622)
        l_SaveFileDialog.FileName = ConvertIndexToValue(2632)
        l_SaveFileDialog.OverwritePrompt = True
        l_SaveFileDialog.CheckPathExists = True
        l_SaveFileDialog.RestoreDirectory = False
        l_SaveFileDialog.ValidateNames = True

        If l_SaveFileDialog.ShowDialog(Me) = DialogResult.OK Then

            If Me.AddFlow1.Visible Then

                metafile = ExportFlowMetafile(Me.AddFlow1, False, True, True)

                Dim ImgFormat = GetImageFormat(l_SaveFileDialog.FilterIndex)
                ' metafile is typed Object, so Save and Dispose are bound at run time; the image
                ' is written in the format chosen from the filter index.
                metafile.Save(l_SaveFileDialog.FileName, ImgFormat)
                metafile.Dispose()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Uses the same dialog settings as saveImageAs with its own filter, default extension and file
    ''' name; the file itself is written by ExportFlowToFile.
    ''' </summary>
    Private Sub OnSaveSvgClick(sender As Object, e As EventArgs) Handles AddFlowSVGToolstripmenuitem.Click

        Dim metafile As Object
        Dim l_SaveFileDialog As System.Windows.Forms.SaveFileDialog

        l_SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        l_SaveFileDialog.Filter = ConvertIndexToValue(35726)
        l_SaveFileDialog.DefaultExt = ConvertIndexToValue(22030)
        l_SaveFileDialog.FileName = ConvertIndexToValue(35776)
        l_SaveFileDialog.OverwritePrompt = True
        l_SaveFileDialog.CheckPathExists = True
        l_SaveFileDialog.RestoreDirectory = False
        l_SaveFileDialog.ValidateNames = True

        If l_SaveFileDialog.ShowDialog(Me) = DialogResult.OK Then

            If Me.AddFlow1.Visible Then

                metafile = ExportFlowMetafile(Me.AddFlow1, False, True, True)
                metafile.Dispose()

                Dim ImgFormat = GetImageFormat(l_SaveFileDialog.FilterIndex)
                ExportFlowToFile(l_SaveFileDialog.FileName)

                ' The saved file path is handed to Process.Start so the result is opened right
                ' after export.
                Process.Start(l_SaveFileDialog.FileName)

            End If

        End If

    End Sub

End Class
End Namespace
