' Handles exporting, copying and printing charts, acting on grids through their context menu, and
' placing controls on the form. The chart menu items act on the chart that opened
' ContextMenuStrip2; save and copy use it, while print always uses FlexChart1. The grid menu items
' pass the grid that opened ContextMenuStrip1 to PrintGridReport or ExportGridToFile. The layout
' handlers place FlexChart1 and C1FlexGrid1 on cells of C1Sizer1's grid. They stack the two
' controls when the sizer is taller than wide and put them side by side otherwise.
Imports C1.Win.Chart
Imports C1.Win.C1Sizer
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class ExpoGl1

    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Copies the scrollbar's lower and upper values into the X axis range, so the visible part of
    ''' the chart follows the scrollbar.
    ''' </summary>
    Private Sub OnAxisScrollbarValueChanged(a As Object, b As EventArgs)

        FlexChart1.AxisX.Min = _axisScrollbar.LowerValue
        FlexChart1.AxisX.Max = _axisScrollbar.UpperValue
    End Sub

    Private Sub OnNoOpEvent(a As Object, b As EventArgs)
    End Sub

#Region "Flexchart"
    ''' <summary>
    ''' Runs SetupRangeSelector after each Rendered event of FlexChart1.
    ''' </summary>
    Private Sub OnChartRender(a As Object, b As C1.Win.Chart.RenderEventArgs) Handles FlexChart1.Rendered
        SetupRangeSelector()
    End Sub

    ''' <summary>
    ''' Nothing is written when the dialog is cancelled or the chart is not visible. Any exception,
    ''' including one from a bad extension, ends in a message box instead of propagating.
    ''' </summary>
    Public Sub FlexchartSpeichern(ByVal Flexchart As C1.Win.Chart.FlexChart)

        Dim sfd As SaveFileDialog
        Dim imgformat As C1.Win.Chart.ImageFormat
        sfd = New SaveFileDialog
        sfd.Filter = "jpg|*.jpg|png|*.png|bmp|*.bmp|pdf|*.pdf|all files|*.*"
        ' With the dialog's default AddExtension, a name typed without an extension gets ".bmp"
        ' appended.
        sfd.DefaultExt = "bmp"
        sfd.FileName = ""
        sfd.OverwritePrompt = True
        sfd.CheckPathExists = True
        sfd.RestoreDirectory = False
        sfd.ValidateNames = True
        Try
            If sfd.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK _
              AndAlso Flexchart.Visible Then
                Dim extension As String = System.IO.Path.GetExtension(sfd.FileName).TrimStart("."c)
                ' The extension must match an ImageFormat member name, ignoring case;
                ' "chart.PNG" gives "PNG", which parses to Png. If no member matches,
                ' Enum.Parse throws before the file is opened and the Catch below shows the message.
                imgformat = CType([Enum].Parse(GetType(C1.Win.Chart.ImageFormat), extension, True), C1.Win.Chart.ImageFormat)
                ' OpenFile creates or overwrites the chosen file, and Using closes it even if
                ' SaveImage throws.
                Using stream As System.IO.Stream = sfd.OpenFile
                    Flexchart.SaveImage(stream, imgformat, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Renders the chart to a PNG in memory and puts the decoded image on the clipboard. Any
    ''' failure is shown in a message box.
    ''' </summary>
    Public Sub FlexchartClipboard(ByVal flexchart As C1.Win.Chart.FlexChart)
        Try
            Dim stream = New System.IO.MemoryStream()
            flexchart.SaveImage(stream, C1.Win.Chart.ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
            ' Writing leaves the position at the end of the stream, so it is reset first;
            ' otherwise Image.FromStream would start reading past the data.
            stream.Position = 0
            Dim image As Image = Image.FromStream(stream)
            System.Windows.Forms.Clipboard.SetImage(image)
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Previews FlexChart1 whatever chart opened the menu. The scale comes from the first flag that
    ''' is set, checked in the order Fit, None, Width, Height.
    ''' </summary>
    Public Sub FlexchartDrucken()
        Dim printer = New C1.Chart.Printing.ChartPrinter(FlexChart1, False)

        ' Page setup and printer setup are shown before the preview, so the preview uses the
        ' settings chosen there.
        printer.PageSetup()
        printer.PrinterSetup()

        Dim printscale As C1.Chart.Printing.ChartPrinter.PrintScale

        If Geometry.UiDefaults.ScaleToFitFlag Then
            printscale = C1.Chart.Printing.ChartPrinter.PrintScale.Fit
        ElseIf Geometry.UiDefaults.ScaleNoneFlag Then
            printscale = C1.Chart.Printing.ChartPrinter.PrintScale.None
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag Then
            printscale = C1.Chart.Printing.ChartPrinter.PrintScale.Width
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag Then
            printscale = C1.Chart.Printing.ChartPrinter.PrintScale.Height
        End If

        printer.PrintPreview(printscale)
    End Sub

    Private Sub OnSaveImageClick(a As Object, b As EventArgs) Handles BildSpeichernMenuItem.Click
        FlexchartSpeichern(CType(ContextMenuStrip2.SourceControl, C1.Win.Chart.FlexChart))
    End Sub

    Private Sub OnCopyImageClick(a As Object, b As EventArgs) Handles BildKopierenMenuItem.Click
        FlexchartClipboard(CType(ContextMenuStrip2.SourceControl, C1.Win.Chart.FlexChart))
    End Sub

    Private Sub OnPrintImageClick(a As Object, b As EventArgs) Handles BildDruckenMenuItem.Click
        FlexchartDrucken()
    End Sub

#End Region
#Region "control C1FlexGrid"

    Private Sub OnPrintClick(a As Object, b As EventArgs) Handles PrintMenuItem.Click
        PrintGridReport(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    Private Sub OnExcelSaveClick(a As Object, b As EventArgs) Handles ExcelSaveMenuItem.Click
        ExportGridToFile(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    ''' <summary>
    ''' Selects the bottom-right cell of the grid that opened ContextMenuStrip1; a grid with 10 rows
    ''' and 5 columns gets Select(9, 4). The name "C1FlexGrid2" takes its size from List2. Any other
    ''' name leaves row and col at 0.
    ''' </summary>
    Private Sub RefreshGridData(a As Object, b As EventArgs)
        Dim col As Integer
        Dim row As Integer

        If ContextMenuStrip1.SourceControl.Name = "C1FlexGrid1" Then
            row = C1FlexGrid1.Rows.Count - 1
            col = C1FlexGrid1.Cols.Count - 1
        ElseIf ContextMenuStrip1.SourceControl.Name = "C1FlexGrid2" Then
            row = List2.Rows.Count - 1
            col = List2.Cols.Count - 1
        End If

        CType(ContextMenuStrip1.SourceControl, C1FlexGrid).Select(row, col)

    End Sub

#End Region
#Region "FGPictures"

    ''' <summary>
    ''' Performs the same bottom-right selection as RefreshGridData. It returns early when
    ''' ContextMenuStrip1 has no source control.
    ''' </summary>
    Private Sub OnFormClosing(a As Object, b As System.ComponentModel.CancelEventArgs)

        Dim col As Integer
        Dim row As Integer

        ' A menu that was never opened has no source control.
        If ContextMenuStrip1.SourceControl Is Nothing Then Exit Sub
        If ContextMenuStrip1.SourceControl.Name = "C1FlexGrid1" Then
            row = C1FlexGrid1.Rows.Count - 1
            col = C1FlexGrid1.Cols.Count - 1
        ElseIf ContextMenuStrip1.SourceControl.Name = "C1FlexGrid2" Then
            row = List2.Rows.Count - 1
            col = List2.Cols.Count - 1
        End If

        CType(ContextMenuStrip1.SourceControl, C1FlexGrid).Select(row, col)

    End Sub

    Private Sub OnExitClick(a As Object, b As EventArgs) Handles EndeMenuItem.Click
        Me.Close()
    End Sub
#End Region

    ''' <summary>
    ''' Both layout hooks call ResizeGridColumns with no sender or arguments.
    ''' </summary>
    Private Sub OnLayoutRequest(a As Object, b As EventArgs)
        ResizeGridColumns(Nothing, Nothing)
    End Sub

    Private Sub OnSizerResized(a As Object, b As C1SizerEventArgs)

        ResizeGridColumns(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Taller than wide: the chart spans both columns of sizer row 2 and the grid spans both
    ''' columns of row 1. Otherwise the chart spans rows 1 and 2 of column 1, and the grid spans the
    ''' same rows of column 0.
    ''' </summary>
    Private Sub ArrangeControlBounds(a As Object, b As EventArgs)
        If C1Sizer1.Height > C1Sizer1.Width Then
            Dim RectChart As Rectangle = Rectangle.Union(GetCellRectangle(2, 0), GetCellRectangle(2, 1))
            FlexChart1.Bounds = RectChart
            Dim RectGrid As Rectangle = Rectangle.Union(GetCellRectangle(1, 0), GetCellRectangle(1, 1))
            C1FlexGrid1.Bounds = RectGrid
        Else
            Dim RectChart As Rectangle = Rectangle.Union(GetCellRectangle(1, 1), GetCellRectangle(2, 1))
            FlexChart1.Bounds = RectChart
            Dim RectGrid As Rectangle = Rectangle.Union(GetCellRectangle(1, 0), GetCellRectangle(2, 0))
            C1FlexGrid1.Bounds = RectGrid
        End If
    End Sub

    ''' <summary>
    ''' A cell's bounds are where its row band and column band overlap. An index out of range is
    ''' swallowed, and the default, empty rectangle is returned.
    ''' </summary>
    Private Function GetCellRectangle(row As Integer, col As Integer) As Rectangle
        Dim rect As Rectangle
        Try
            rect = Rectangle.Intersect(C1Sizer1.Grid.Rows(row).Bounds, C1Sizer1.Grid.Columns(col).Bounds)
        Catch ex As Exception
        End Try
        Return rect
    End Function

    ''' <summary>
    ''' Swallows any exception from ArrangeControlBounds, so a layout failure leaves the controls
    ''' where they were.
    ''' </summary>
    Private Sub OnResizeHandler(a As Object, b As EventArgs)
        Try
            ArrangeControlBounds(Nothing, Nothing)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnPlaceholderClick(a As Object, b As EventArgs)
    End Sub


End Class
End Namespace
