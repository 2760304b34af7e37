' Handles the stock policy form's menu and focus events for its two grids and its chart. Grid
' actions size columns, check the service field, and send the grid that opened the context menu to
' the print, Excel, copy or TeX helpers. Chart actions go through three public routines: save to
' an image file, copy to the clipboard as PNG, and print with a scale mode taken from UI defaults.
' Each chart routine is started by its own menu item. A layout routine places the chart and List1
' in sizer grid cells, depending on whether the sizer is taller than it is wide.
Namespace PMT
Partial Public Class StockPolicyForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets both grids to one row. It then gives List1's first column the grid's full client
    ''' width and List2's first column an equal share; for example, a width of 601 over 4 columns
    ''' gives 150.25, which CInt rounds to 150.
    ''' </summary>
    Private Sub AutoSizeGridColumn(ByVal sender As Object, ByVal e As EventArgs) Handles TablesMenuItem.Click
        SetRowCount(GetGridRows(GetList1(Me)), 1)
        SetRowCount(GetGridRows(GetList2(Me)), 1)
        SetColumnWidth(GetColumnAt(GetGridCols(GetList1(Me)), 0), GetFormClientSize(GetList1(Me)).Width)
        SetColumnWidth(GetColumnAt(GetGridCols(GetList2(Me)), 0), CInt(GetFormClientSize(GetList2(Me)).Width / GetColumnCount(GetGridCols(GetList2(Me)))))
    End Sub

    ''' <summary>
    ''' Val reads only a leading number, so empty or non-numeric text counts as 0. Any nonzero value
    ''' rebuilds the density chart; zero writes 0 back to the field and returns focus to it.
    ''' </summary>
    Private Sub UpdateChartView(ByVal sender As Object, ByVal e As EventArgs) Handles ServiceRight.Leave
        If Val(GetTextBoxText(GetServiceRight(Me))) <> 0 Then
            BuildDensityChart()
        Else
            WriteHelperSingle(GetServiceRight(Me), 0.0F)
            FocusControl(GetServiceRight(Me))
        End If
    End Sub

    Private Sub OnPrintClick(ByVal sender As Object, ByVal e As EventArgs) Handles PrintMenuItem.Click
        ' Print and Excel export act on whichever control opened the context menu, cast to
        ' C1FlexGrid, so the menu must be opened from a grid.
        fgDrucken(DirectCast(GetContextSourceControl(GetContextMenuStrip1(Me)), C1.Win.C1FlexGrid.C1FlexGrid), LookupResource(2540))
    End Sub

    Private Sub OnExcelSaveClick(ByVal sender As Object, ByVal e As EventArgs) Handles ExcelSaveMenuItem.Click
        fgAlsExcelSpeichern(DirectCast(GetContextSourceControl(GetContextMenuStrip1(Me)), C1.Win.C1FlexGrid.C1FlexGrid), LookupResource(2540))
    End Sub

    Private Sub OnCopyClick(ByVal sender As Object, ByVal e As EventArgs) Handles CopyMenuItem.Click
        Dim nRows As Integer
        Dim nCols As Integer

        ' The row and column counts come from the grid whose name matches the source control's
        ' name; if neither name matches, both counts stay 0.
        If GetControlName(GetContextSourceControl(GetContextMenuStrip1(Me))) = LookupResource(32454) Then
            nRows = GetRowCount(GetGridRows(GetList2(Me)))
            nCols = GetColumnCount(GetGridCols(GetList2(Me)))
        ElseIf GetControlName(GetContextSourceControl(GetContextMenuStrip1(Me))) = LookupResource(32502) Then
            nRows = GetRowCount(GetGridRows(GetList1(Me)))
            nCols = GetColumnCount(GetGridCols(GetList1(Me)))
        End If

        fgKopieren(DirectCast(GetContextSourceControl(GetContextMenuStrip1(Me)), C1.Win.C1FlexGrid.C1FlexGrid), nRows, nCols)
    End Sub

    Private Sub OnTexCopyClick(ByVal sender As Object, ByVal e As EventArgs) Handles PasteTeXMenuItem.Click
        Dim nRows As Integer
        Dim nCols As Integer

        ' Picks the counts the same way as the plain copy, but hands them to the TeX copy helper.
        If GetControlName(GetContextSourceControl(GetContextMenuStrip1(Me))) = LookupResource(32454) Then
            nRows = GetRowCount(GetGridRows(GetList2(Me)))
            nCols = GetColumnCount(GetGridCols(GetList2(Me)))
        ElseIf GetControlName(GetContextSourceControl(GetContextMenuStrip1(Me))) = LookupResource(32502) Then
            nRows = GetRowCount(GetGridRows(GetList1(Me)))
            nCols = GetColumnCount(GetGridCols(GetList1(Me)))
        End If

        fgKopierenTex(DirectCast(GetContextSourceControl(GetContextMenuStrip1(Me)), C1.Win.C1FlexGrid.C1FlexGrid), nRows, nCols)
    End Sub

    ''' <summary>
    ''' Writes a file only when the user confirms the dialog and the chart is visible. Errors from
    ''' parsing the extension, opening the file or saving the image are all shown in one message
    ''' box.
    ''' </summary>
    Public Sub FlexchartSpeichern()
        Dim Speichern As SaveFileDialog
        Dim nFormat As C1.Win.Chart.ImageFormat

        Speichern = New SaveFileDialog
        ' Offers four image types; if the user types no extension, DefaultExt adds png.
        Speichern.Filter = "bmp (*.bmp)|*.bmp|png (*.png)|*.png|jpg (*.jpg)|*.jpg|emf (*.emf)|*.emf"
        Speichern.DefaultExt = "png"
        Speichern.FileName = LookupResource(2632)
        Speichern.OverwritePrompt = True
        Speichern.CheckPathExists = True
        Speichern.RestoreDirectory = False
        Speichern.ValidateNames = True

        Try
            If Speichern.ShowDialog(Me) = DialogResult.OK Then
                If GetControlVisible(GetFlexChart1(Me)) Then
                    Dim sExt As String = System.IO.Path.GetExtension(Speichern.FileName).TrimStart(CChar("."))
                    ' The extension is parsed case-insensitively as an ImageFormat member
                    ' name, before the file is opened, so every filter extension must match a
                    ' member name. For example, "PNG" parses to Png.
                    nFormat = CType([Enum].Parse(GetType(C1.Win.Chart.ImageFormat), sExt, True), C1.Win.Chart.ImageFormat)
                    ' OpenFile creates or truncates the chosen file, and Using closes it once the
                    ' image is written.
                    Using oImageStream As System.IO.Stream = Speichern.OpenFile
                        SaveChartImage(GetFlexChart1(Me), oImageStream, nFormat, Geometry.UiDefaults.DefaultDpi, Geometry.UiDefaults.DefaultDpiY)
                    End Using
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Public Sub FlexchartClipboard()
        Try
            Using ms As System.IO.MemoryStream = New System.IO.MemoryStream

                ' copy to memory stream
                SaveChartImage(GetFlexChart1(Me), ms, C1.Win.Chart.ImageFormat.Png, Geometry.UiDefaults.DefaultDpi, Geometry.UiDefaults.DefaultDpiY)
                ' Writing leaves the stream position after the image data, so it is rewound before
                ' Image.FromStream decodes it.
                ms.Position = 0
                ' copy to clipboard: the clipboard keeps the picture it is given, so it gets a copy
                ' that does not need the stream, and the stream's own image is released here.
                Using img As Image = Image.FromStream(ms)
                    Clipboard.SetImage(New Bitmap(img))
                End Using
            End Using

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Public Sub FlexchartDrucken()

        ' The printer wraps the chart control, and the page setup and print setup dialogs run
        ' before the scale is chosen.
        Dim Drucken As New C1.Chart.Printing.ChartPrinter(DirectCast(GetFlexChart1(Me), System.Windows.Forms.Control), False)
        ShowChartPageSetup(Drucken)
        ShowChartPrintSetup(Drucken)

        Dim scale As C1.Chart.Printing.ChartPrinter.PrintScale
        ' The flags are checked in order and the first true one sets the scale, so a later flag is
        ' ignored whenever an earlier one is set.
        If Geometry.UiDefaults.ScaleToFitFlag Then
            scale = CType(1, C1.Chart.Printing.ChartPrinter.PrintScale)
        ElseIf Geometry.UiDefaults.ScaleNoneFlag Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.NoScale
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag Then
            scale = CType(3, C1.Chart.Printing.ChartPrinter.PrintScale)
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag Then
            scale = CType(2, C1.Chart.Printing.ChartPrinter.PrintScale)
        End If

        Drucken.PrintChart(scale)

    End Sub

    ''' <summary>
    ''' The three chart menu handlers only forward to the public routines, which can also be called
    ''' from elsewhere.
    ''' </summary>
    Private Sub OnSaveChartClick(ByVal sender As Object, ByVal e As EventArgs) Handles SaveBuildMenuItem.Click
        FlexchartSpeichern()
    End Sub

    Private Sub OnCopyChartClick(ByVal sender As Object, ByVal e As EventArgs) Handles CopyBuildMenuItem.Click
        FlexchartClipboard()
    End Sub

    Private Sub OnPrintChartClick(ByVal sender As Object, ByVal e As EventArgs) Handles PrintBuildMenuItem.Click
        FlexchartDrucken()
    End Sub

    Private Sub LayoutGridCells(ByVal sender As Object, ByVal e As EventArgs)
        Dim chartBoundsTall As Object
        Dim listBoundsTall As Rectangle
        Dim chartBoundsWide As Object
        Dim listBoundsWide As Rectangle

        ' When the sizer is taller than it is wide, the chart spans both columns of row 2 and the
        ' list spans row 1. Otherwise the chart spans rows 1–2 of column 1 and the list spans rows
        ' 1–2 of column 0.
        If GetControlHeight(GetSizerControl(Me)) > GetControlWidth(GetSizerControl(Me)) Then
            GetSizerControl(Me)
            chartBoundsTall = UnionRectangles(GetCellBounds(2, 0), GetCellBounds(2, 1))
            SetControlBounds(GetFlexChart1(Me), chartBoundsTall)
            listBoundsTall = UnionRectangles(GetCellBounds(1, 0), GetCellBounds(1, 1))
            SetControlBounds(GetList1(Me), listBoundsTall)
        Else
            GetSizerControl(Me)
            chartBoundsWide = UnionRectangles(GetCellBounds(1, 1), GetCellBounds(2, 1))
            SetControlBounds(GetFlexChart1(Me), chartBoundsWide)
            listBoundsWide = UnionRectangles(GetCellBounds(1, 0), GetCellBounds(2, 0))
            SetControlBounds(GetList1(Me), listBoundsWide)
        End If

    End Sub

    ''' <summary>
    ''' A cell's rectangle is where the sizer row band at nRow overlaps the sizer column band at
    ''' nCol.
    ''' </summary>
    Private Function GetCellBounds(ByVal nRow As Integer, ByVal nCol As Integer) As Rectangle
        Return IntersectRectangles(GetBandBounds(GetSizerRowAt(GetSizerRows(GetSizerGrid(GetSizerControl(Me))), nRow)), GetBandBounds(GetSizerColumnAt(GetSizerColumns(GetSizerGrid(GetSizerControl(Me))), nCol)))
    End Function

    ''' <summary>
    ''' Any exception from layout is discarded, so a failure partway through can leave the chart
    ''' moved but the list where it was.
    ''' </summary>
    Private Sub OnLayoutRequested(ByVal sender As Object, ByVal e As EventArgs)
        Try
            LayoutGridCells(Nothing, Nothing)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form through the shared helper rather than calling Close directly.
    ''' </summary>
    Private Sub OnCloseClick(ByVal sender As Object, ByVal e As EventArgs)
        CloseForm(Me)
    End Sub

End Class
End Namespace
