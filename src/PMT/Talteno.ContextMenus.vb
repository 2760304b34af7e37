' Provides the context-menu actions for two C1FlexGrid grids and the output routines for an
' AddFlow diagram. Each grid handler takes the control that opened the context menu, casts it to
' C1FlexGrid and passes it to a helper. The two copy handlers first take the row and column counts
' from the system grid or the result grid, chosen by the source control's name. The chart routines
' select all diagram items around a metafile export to the clipboard, print through a fit-to-page
' PrnFlow, and save a report through a dialog and then open the saved file.
Imports PMT.LanguageMgr
Imports C1.Win.C1FlexGrid
Imports Lassalle.PrnFlow
Imports Lassalle.Flow

Namespace PMT
Partial Public Class Talteno
    Inherits System.Windows.Forms.Form

#Region "Context Menu"

    ''' <summary>
    ''' The source control must be a C1FlexGrid, or CType throws InvalidCastException; the print
    ''' handler below uses the same item 2540 but calls ApplyGridFormat instead.
    ''' </summary>
    Private Sub OnExcelSaveClick(ByVal a As System.Object, ByVal b As System.EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ApplyGridOption(CType(GetSourceControl(GetContextMenuStrip1(Me)), C1FlexGrid), CreateItemByIndex(2540))
    End Sub

    Private Sub OnPrintClick(ByVal a As System.Object, ByVal b As System.EventArgs) Handles DruckenToolStripMenuItem.Click
        ApplyGridFormat(CType(GetSourceControl(GetContextMenuStrip1(Me)), C1FlexGrid), CreateItemByIndex(2540))
    End Sub

    Private Sub OnCopyClick(ByVal a As System.Object, ByVal b As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim zeile As Integer
        Dim spalte As Integer

        ' The dimensions come from whichever grid matches the source control's name; if neither
        ' name matches, zeile and spalte keep their Integer default of 0 and are passed as 0.
        If CompareStrings(GetControlName(GetSourceControl(GetContextMenuStrip1(Me))), CreateItemByIndex(1318), False) = 0 Then
            zeile = GetRowCount(GetGridRows(GetSystemGrid(Me)))
            spalte = GetColumnCount(GetGridColumns(GetSystemGrid(Me)))
        ElseIf CompareStrings(GetControlName(GetSourceControl(GetContextMenuStrip1(Me))), CreateItemByIndex(4756), False) = 0 Then
            zeile = GetRowCount(GetGridRows(GetResultGrid(Me)))
            spalte = GetColumnCount(GetGridColumns(GetResultGrid(Me)))
        End If

        MergeGridCells(CType(GetSourceControl(GetContextMenuStrip1(Me)), C1FlexGrid), zeile, spalte)
    End Sub

    ''' <summary>
    ''' Uses the same grid choice as the copy handler, but passes the counts to SetGridRange instead
    ''' of MergeGridCells.
    ''' </summary>
    Private Sub OnTexCopyClick(ByVal a As System.Object, ByVal b As System.EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim zeile As Integer
        Dim spalte As Integer

        If CompareStrings(GetControlName(GetSourceControl(GetContextMenuStrip1(Me))), CreateItemByIndex(1318), False) = 0 Then
            zeile = GetRowCount(GetGridRows(GetSystemGrid(Me)))
            spalte = GetColumnCount(GetGridColumns(GetSystemGrid(Me)))
        ElseIf CompareStrings(GetControlName(GetSourceControl(GetContextMenuStrip1(Me))), CreateItemByIndex(4756), False) = 0 Then
            zeile = GetRowCount(GetGridRows(GetResultGrid(Me)))
            spalte = GetColumnCount(GetGridColumns(GetResultGrid(Me)))
        End If

        SetGridRange(CType(GetSourceControl(GetContextMenuStrip1(Me)), C1FlexGrid), zeile, spalte)
    End Sub

#End Region

#Region "Chart"

    Public Sub ChartSpeichern()
        saveImageAs()
    End Sub

    Public Sub ChartClipboard()
        Dim metaf As Imaging.Metafile

        ' All items are selected while the metafile is exported and deselected afterwards, so the
        ' diagram is left with nothing selected whatever the selection was before.
        For Each it As Item In CType(GetAddFlow(Me), AddFlow).Items
            SetItemSelected(it, True)
        Next

        metaf = CType(ExportMetafile2(GetAddFlow(Me), True, True, False), Imaging.Metafile)

        ' The metafile goes to the clipboard together with this form's window handle.
        PutMetafileOnClipboard(GetControlHandle(Me), metaf)

        For Each it As Item In CType(GetAddFlow(Me), AddFlow).Items
            SetItemSelected(it, False)
        Next
    End Sub

    Public Sub ChartDrucken()
        Dim prnIfce As PrnFlow = New PrnFlow

        ' Fit-to-page is set on the PrnFlow before the page setup and printing steps.
        SetFitToPage(prnIfce, True)
        SizeToSizeF(Me.getSize())
        PageSetup2(prnIfce)
        GetAddFlow(Me)
        PrintFlow(prnIfce, GetAddFlow(Me))

        ' Repaints the diagram once printing is done.
        InvalidateControl(GetAddFlow(Me))
    End Sub

    ''' <summary>
    ''' Width comes from LevelCount and height from SlotCount; if reading either throws, the result
    ''' is Size.Empty, which is 0 by 0.
    ''' </summary>
    Public Function getSize() As System.Drawing.Size
        Dim m_Size As System.Drawing.Size = System.Drawing.Size.Empty
        Try
            m_Size.Width = Geometry.UiDefaults.LevelCount
            m_Size.Height = Geometry.UiDefaults.SlotCount
        Catch ex As Exception
            m_Size = System.Drawing.Size.Empty
        End Try

        Return m_Size
    End Function

    ''' <summary>
    ''' X and Y come from ColumnCount and BatchSize. If any read throws, the rectangle falls back to
    ''' origin 0,0 with the diagram control's current width and height.
    ''' </summary>
    Public Function getRect() As System.Drawing.Rectangle
        Dim rect As System.Drawing.Rectangle = System.Drawing.Rectangle.Empty
        Try
            rect.X = Geometry.UiDefaults.ColumnCount
            rect.Y = Geometry.UiDefaults.BatchSize
            rect.Width = Geometry.UiDefaults.LevelCount
            rect.Height = Geometry.UiDefaults.SlotCount
        Catch ex As Exception
            rect.X = 0
            rect.Y = 0
            If GetControlVisible(GetAddFlow(Me)) Then
                rect.Width = GetControlWidth(GetAddFlow(Me))
                rect.Height = GetControlHeight(GetAddFlow(Me))
            Else
                rect.Width = GetControlWidth(GetAddFlow(Me))
                rect.Height = GetControlHeight(GetAddFlow(Me))
            End If
        End Try

        Return rect
    End Function

    ''' <summary>
    ''' True gives BMP and False gives WMF.
    ''' </summary>
    Public Function getFormat(ByVal Flag As Boolean) As Imaging.ImageFormat
        Dim form As Imaging.ImageFormat

        If Flag Then
            form = CType(GetBmpImageFormat(), Imaging.ImageFormat)
        Else
            form = CType(GetWmfImageFormat(), Imaging.ImageFormat)
        End If

        Return form
    End Function

    ''' <summary>
    ''' Maps a 1-based filter index to a format: 1 and 4 give PNG, 2 gives GIF, 3 gives JPEG and 5
    ''' gives BMP; any other value, for example 0 or 6, falls through to PNG.
    ''' </summary>
    Private Function GetImageFormatByIndex(ByVal strName As Integer) As Imaging.ImageFormat
        Select Case strName
            Case 1
                Return CType(GetPngImageFormat(), Imaging.ImageFormat)
            Case 2
                Return CType(GetGifImageFormat(), Imaging.ImageFormat)
            Case 3
                Return CType(GetJpegImageFormat(), Imaging.ImageFormat)
            Case 4
                Return CType(GetPngImageFormat(), Imaging.ImageFormat)
            Case 5
                Return CType(GetBmpImageFormat(), Imaging.ImageFormat)
        End Select

        Return CType(GetPngImageFormat(), Imaging.ImageFormat)

    End Function

    ''' <summary>
    ''' The dialog asks before overwriting, requires an existing path, validates names and does not
    ''' restore the previous current directory.
    ''' </summary>
    Private Sub ExportReport(ByVal a As System.Object, ByVal b As System.EventArgs)
        Dim saveChartAsDialog As SaveFileDialog

        saveChartAsDialog = New SaveFileDialog
        SetFileDialogFilter(saveChartAsDialog, CreateItemByIndex(35726))
        SetFileDialogDefaultExt(saveChartAsDialog, CreateItemByIndex(22030))
        SetDialogFileName(saveChartAsDialog, CreateItemByIndex(43718))
        SetOverwritePrompt(saveChartAsDialog, True)
        SetCheckPathExists(saveChartAsDialog, True)
        SetRestoreDirectory(saveChartAsDialog, False)
        SetValidateNames(saveChartAsDialog, True)

        ' Runs only on OK and only while the diagram is visible. The exported metafile is disposed
        ' at once, and the report is written to the chosen file name, which is then started as a
        ' process.
        If ShowCommonDialog(saveChartAsDialog, Me) = Windows.Forms.DialogResult.OK Then
            If GetControlVisible(GetAddFlow(Me)) Then
                ExportMetafile2(GetAddFlow(Me), False, True, True).Dispose()
                GetImageFormatByIndex(GetFilterIndex(saveChartAsDialog))
                WriteReport(CStr(GetDialogFileName(saveChartAsDialog)))
                StartProcess(GetDialogFileName(saveChartAsDialog))
            End If
        End If
    End Sub

#End Region

End Class
End Namespace
