' Keeps two grids' column widths fitted to their current size, and rewrites the primary grid's
' header row according to the form's width, on every form resize or sizer splitter move. Grid
' context-menu items pass the grid that opened the menu, and for the copy commands that grid's row
' and column counts, to helper routines. Chart menu items save the chart view to an image file
' whose format comes from the chosen extension, copy it to the clipboard as PNG, or print it with
' a scale picked from UI flags. The constructor adds one menu item before the last main-menu entry
' and sets captions from shared localization state.
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer

Namespace PMT
Partial Public Class ChartForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each array holds 51 elements, indexes 0 through 50, because a Visual Basic array declaration
    ''' gives the upper bound rather than the length.
    ''' </summary>
    Private XValues(50) As Single
    Private YValues(50) As Single
    Private MaxValues(50) As Single
    Private MinValues(50) As Single
    Private AverageValues(50) As Single
    Private ZValues(50) As Single
    Private PointIndexes(50) As Integer

    Private Sub OnFormResize(ByVal a As Object, ByVal b As EventArgs) Handles Me.Resize
        Dim i As Int32

        ' Column 0 gets a fixed width and the remaining columns share what is left of the client
        ' width equally; with only one column the loop runs from 1 to 0 and never divides.
        Dim gx As C1FlexGrid = DirectCast(GetPrimaryGrid(Me), C1FlexGrid)
        SetColumnWidth(GetColumnAt(GetColumns(gx), 0), 90)
        'Spaltenbreiten anpassen
        For i = 1 To GetColumnCount(GetColumns(gx)) - 1
            ' CInt rounds halves to even: a client width of 500 with 5 columns gives (500 - 90) /
            ' 4 = 102.5, which becomes 102 for each of columns 1 to 4.
            SetColumnWidth(GetColumnAt(GetColumns(gx), i), CInt((GetClientSize(gx).Width - GetColumnWidth(GetColumnAt(GetColumns(gx), 0))) / (GetColumnCount(GetColumns(gx)) - 1)))
        Next
        gx = Nothing

        Dim gs As C1FlexGrid = DirectCast(GetSecondaryGrid(Me), C1FlexGrid)
        ' Same split with a 50-pixel first column: a client width of 450 across 5 columns leaves
        ' (450 - 50) / 4 = 100 for each other column.
        SetColumnWidth(GetColumnAt(GetColumns(gs), 0), 50)
        'Spaltenbreiten anpassen
        For i = 1 To GetColumnCount(GetColumns(gs)) - 1
            SetColumnWidth(GetColumnAt(GetColumns(gs), i), CInt((GetClientSize(gs).Width - GetColumnWidth(GetColumnAt(GetColumns(gs), 0))) / (GetColumnCount(GetColumns(gs)) - 1)))
        Next
        gs = Nothing

        GetCellRangeOf(GetPrimaryGrid(Me), 0, 0, 0, GetColumnCount(GetColumns(GetPrimaryGrid(Me))) - 1)

        ' At 1200 pixels or wider, header cells 0 to 4 get a shared-state prefix joined to their
        ' resource text; narrower forms show a different resource text alone, so the header row
        ' switches whenever the width crosses that threshold.
        If GetControlWidth(Me) >= 1200 Then
            SetCellValue(GetPrimaryGrid(Me), 0, 0, ConcatStrings(Localization.SharedState.ColumnPrefix0, GetResourceObject(51082)))
            SetCellValue(GetPrimaryGrid(Me), 0, 1, ConcatStrings(Localization.SharedState.ColumnPrefix1, GetResourceObject(51090)))
            SetCellValue(GetPrimaryGrid(Me), 0, 2, ConcatStrings(Localization.SharedState.ColumnPrefix2, GetResourceObject(51104)))
            SetCellValue(GetPrimaryGrid(Me), 0, 3, ConcatStrings(Localization.SharedState.ColumnPrefix3, GetResourceObject(51118)))
            SetCellValue(GetPrimaryGrid(Me), 0, 4, ConcatStrings(Localization.SharedState.ColumnPrefix4, GetResourceObject(51132)))
        Else
            SetCellValue(GetPrimaryGrid(Me), 0, 0, GetResourceObject(51028))
            SetCellValue(GetPrimaryGrid(Me), 0, 1, GetResourceObject(51034))
            SetCellValue(GetPrimaryGrid(Me), 0, 2, GetResourceObject(51046))
            SetCellValue(GetPrimaryGrid(Me), 0, 3, GetResourceObject(51058))
            SetCellValue(GetPrimaryGrid(Me), 0, 4, GetResourceObject(51070))
        End If

    End Sub

    Private Sub OnPrintClick(ByVal a As Object, ByVal b As EventArgs) Handles DruckenToolStripMenuItem.Click
        ' The grid is whichever control opened the context menu; DirectCast throws
        ' InvalidCastException if that control is not a C1FlexGrid.
        SetHelperValue(DirectCast(GetContextMenuSourceControl(GetGridContextMenu(Me)), C1FlexGrid), GetResourceObject(2540))
    End Sub

    Private Sub OnExcelSaveClick(ByVal a As Object, ByVal b As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click

        BindHelperValue(DirectCast(GetContextMenuSourceControl(GetGridContextMenu(Me)), C1FlexGrid), GetResourceObject(2540))

    End Sub

    Private Sub OnTexCopyClick(ByVal a As Object, ByVal b As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click

        Dim iRows, i2Cols As Int32

        ' The source control's name is compared in order with two resource strings, and the first
        ' match decides whether the primary or the secondary grid supplies the counts.
        Select Case CStr(GetControlName(GetContextMenuSourceControl(GetGridContextMenu(Me))))

            Case GetResourceObject(32502)
                iRows = GetGridRowCount(GetRows(GetPrimaryGrid(Me)))
                i2Cols = GetColumnCount(GetColumns(GetPrimaryGrid(Me)))

            Case GetResourceObject(32454)
                iRows = GetGridRowCount(GetRows(GetSecondaryGrid(Me)))
                i2Cols = GetColumnCount(GetColumns(GetSecondaryGrid(Me)))

        End Select

        SetHelperRange(DirectCast(GetContextMenuSourceControl(GetGridContextMenu(Me)), C1FlexGrid), iRows, i2Cols)

    End Sub

    Private Sub OnCopyClick(ByVal a As Object, ByVal b As EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim iRows, i2Cols As Int32

        ' This uses the same name matching as OnTexCopyClick, so a grid with no matching name
        ' also passes 0 rows and 0 columns.
        Select Case CStr(GetControlName(GetContextMenuSourceControl(GetGridContextMenu(Me))))

            Case GetResourceObject(32502)
                iRows = GetGridRowCount(GetRows(GetPrimaryGrid(Me)))
                i2Cols = GetColumnCount(GetColumns(GetPrimaryGrid(Me)))

            Case GetResourceObject(32454)
                iRows = GetGridRowCount(GetRows(GetSecondaryGrid(Me)))
                i2Cols = GetColumnCount(GetColumns(GetSecondaryGrid(Me)))

        End Select
        ApplyHelperRange(DirectCast(GetContextMenuSourceControl(GetGridContextMenu(Me)), C1FlexGrid), iRows, i2Cols)

    End Sub

    Public Sub FlexchartSpeichern()
        Dim file1 As SaveFileDialog
        file1 = New SaveFileDialog()
        file1.Filter = GetResourceObject(2558)
        file1.DefaultExt = GetResourceObject(2622)
        file1.FileName = GetResourceObject(2632)
        file1.OverwritePrompt = True
        file1.CheckPathExists = True
        ' With RestoreDirectory False the process's current directory follows the folder chosen in
        ' the dialog.
        file1.RestoreDirectory = False
        file1.ValidateNames = True

        Try
            ' Cancelling does nothing, and any failure during the save ends it with a message to
            ' the user.
            If ShowCommonDialog(file1, Me) = System.Windows.Forms.DialogResult.OK Then

                ' After OK, nothing is written while the chart view is hidden.
                If GetControlVisible(GetChartView(Me)) Then

                    Dim xlXTyp As C1.Win.Chart.ImageFormat

                    ' The extension is taken without its dot, so a name ending in ".png" yields
                    ' "png", which is parsed as an ImageFormat member name; an unparsable
                    ' extension throws before the stream is opened and goes to the Catch.
                    Dim xlExt As Object = Path.GetExtension(CStr(GetFileDialogFileName(file1))).TrimStart("."c)
                    xlXTyp = DirectCast(ParseEnumValue(GetType(C1.Win.Chart.ImageFormat), CStr(xlExt), True), C1.Win.Chart.ImageFormat)

                    ' Using closes the stream after the save, even when SaveChartImage throws.
                    Using xlStream As Stream = OpenSaveFile(file1)

                        '*  Save the image file
                        SaveChartImage(GetChartView(Me), xlStream, xlXTyp, Geometry.UiDefaults.DefaultDpi, Geometry.UiDefaults.DefaultDpiY)
                    End Using

                End If

            End If

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try

    End Sub
    Public Sub FlexchartClipboard()
        Try
            '*  Use a MemoryStream for the image
            Dim ms As New System.IO.MemoryStream()
            SaveChartImage(GetChartView(Me), ms, C1.Win.Chart.ImageFormat.Png, Geometry.UiDefaults.DefaultDpi, Geometry.UiDefaults.DefaultDpiY)
            ' Writing the image leaves the position at the end of the stream, so it is rewound
            ' before the image is loaded back from it.
            ms.Position = 0
            CopyImageToClipboard(LoadImageFromStream(ms))
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub
    Public Sub FlexchartDrucken()

        ' Page setup and print setup both run on this printer before the scale is chosen and the
        ' chart is printed.
        Dim printer As New C1.Chart.Printing.ChartPrinter(GetChartView(Me), False)

        ShowChartPageSetup(printer)
        ShowChartPrintSetup(printer)

        Dim Scale As C1.Chart.Printing.ChartPrinter.PrintScale

        ' The flags are checked in this order and the first true one wins; when none is set, Scale
        ' keeps the default value of its enum type.
        If Geometry.UiDefaults.ScaleToFitFlag Then
            Scale = C1.Chart.Printing.ChartPrinter.PrintScale.Fit

        ElseIf Geometry.UiDefaults.ScaleNoneFlag Then
            Scale = C1.Chart.Printing.ChartPrinter.PrintScale.None

        ElseIf Geometry.UiDefaults.ScaleToWidthFlag Then
            Scale = C1.Chart.Printing.ChartPrinter.PrintScale.FitWidth

        ElseIf Geometry.UiDefaults.ScaleToHeightFlag Then
            Scale = C1.Chart.Printing.ChartPrinter.PrintScale.FitHeight

        End If

        PrintChart(printer, Scale)

    End Sub

    Private Sub OnSaveImageClick(ByVal a As Object, ByVal b As EventArgs) Handles BildSpeichernToolStripMenuItem.Click
        FlexchartSpeichern()
    End Sub

    Private Sub OnCopyImageClick(ByVal a As Object, ByVal b As EventArgs) Handles BildKopierenToolStripMenuItem.Click
        FlexchartClipboard()
    End Sub

    Private Sub OnPrintImageClick(ByVal a As Object, ByVal b As EventArgs) Handles BildDruckenToolStripMenuItem.Click
        FlexchartDrucken()
    End Sub

    Private Sub OnSplitterMoved(ByVal a As Object, ByVal b As C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
        ' The resize handler ignores its arguments, so passing Nothing recomputes the column
        ' widths for the grids' new sizes after the splitter moves.
        OnFormResize(Nothing, Nothing)
    End Sub

    Private Sub OnLayoutRefresh(ByVal a As Object, ByVal b As EventArgs)
        ' Forwards to RebuildChart with Nothing for both arguments.
        RebuildChart(Nothing, Nothing)
    End Sub

    Public Sub New()
        InitializeComponent()

        ' Any failure while building or inserting the extra menu item is swallowed, so the form
        ' still gets its captions below.
        Try
            'Create the popup menu.
            Dim popupMenu As New ToolStripMenuItem

            With popupMenu
                .Text = GetResourceObject(2650)
                ' The new item keeps its default font's name, style and unit, only two units
                ' larger.
                .Font = New Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                AddHandler popupMenu.Click, AddressOf OnHelpClick
            End With

            Dim itemCount As Integer = GetArrangedElementCount(GetToolStripItems(GetMainMenuStrip(Me)))
            ' Inserting at count minus 1 places the item just before the last entry: with 4
            ' entries it goes to index 3 and the former last entry becomes the fifth.
            InsertToolStripItem(GetToolStripItems(GetMainMenuStrip(Me)), itemCount - 1, popupMenu)

        Catch ex As Exception
        End Try

        ' Captions come from shared localization state, so they must be set after
        ' InitializeComponent has created the controls.
        SetFormText(Me, Localization.SharedState.FormTitle)
        SetToolStripItemText(GetEndeMenuItem(Me), Localization.SharedState.ExitText)
        SetButtonText(GetFirstButton(Me), ConcatStrings(GetResourceObject(5418), Localization.SharedState.ButtonCaption))
        SetToolStripItemText(GetCopyMenuItem(Me), Localization.SharedState.CopyText)
        SetToolStripItemText(GetTeXClipboardMenuItem(Me), Localization.SharedState.TeXClipboardText)
        SetToolStripItemText(GetExcelSaveMenuItem(Me), Localization.SharedState.ExcelSaveText)
        SetToolStripItemText(GetPrintMenuItem(Me), Localization.SharedState.PrintText)
        SetToolStripItemText(GetPrintImageMenuItem(Me), Localization.SharedState.PrintImageText)
        SetToolStripItemText(GetSaveImageMenuItem(Me), Localization.SharedState.SaveImageText)
        SetToolStripItemText(GetCopyImageMenuItem(Me), Localization.SharedState.CopyImageText)

    End Sub

End Class
End Namespace
