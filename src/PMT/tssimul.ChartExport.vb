' Exports the form's chart as an image file, as a PNG on the clipboard, or to a printer, and each
' of the three menu click handlers only calls the matching export method. The chart's Rendering
' handler fills a band from the X axis minimum to maximum, between zero and the Y axis minimum
' when that is below zero. The grid's owner-draw handler paints a horizontal bar in each cell of
' columns whose UserData holds a maximum value, scaled as cell value over that maximum.
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart
Imports System.Math
Imports System.IO

Namespace PMT
Partial Public Class tssimul
    Inherits System.Windows.Forms.Form

#Region "Speichern"
    Public Sub FlexchartSpeichern()
        Dim fd As SaveFileDialog

        fd = New SaveFileDialog

        With fd
            .Filter = GetResourceByIndex(2558)
            .DefaultExt = ""
            .FileName = ""
            .OverwritePrompt = True
            .CheckPathExists = True
            .RestoreDirectory = False
            .AddExtension = True
        End With

        Try

            ' Nothing is written when the dialog is cancelled or the chart is hidden.
            If fd.ShowDialog(Me) = Windows.Forms.DialogResult.OK AndAlso FlexChart1.Visible Then
                Dim extension As String = Path.GetExtension(fd.FileName).TrimStart("."c)
                ' The file extension must match an ImageFormat name, ignoring case, for
                ' example "png" gives Png. Any other extension makes Parse throw before the
                ' file is opened, and the outer Catch shows the message.
                Dim format As ImageFormat = CType([Enum].Parse(GetType(ImageFormat), extension, True), ImageFormat)

                ' OpenFile creates or overwrites the chosen file, and the Finally below closes it
                ' even if SaveImage throws.
                Dim s As Stream = fd.OpenFile()

                Try
                    FlexChart1.SaveImage(s, format, Geometry.UiDefaults.DefaultDpi, Geometry.UiDefaults.DefaultDpiY)
                Finally
                    If s IsNot Nothing Then
                        CType(s, IDisposable).Dispose()
                    End If
                End Try
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Public Sub FlexchartClipboard()
        Try

            Dim s As Object = New System.IO.MemoryStream

            FlexChart1.SaveImage(CType(s, Stream), ImageFormat.Png, Geometry.UiDefaults.DefaultDpi, Geometry.UiDefaults.DefaultDpiY)
            ' SaveImage leaves the position at the end of the stream, so it is rewound before
            ' Image.FromStream reads the PNG back.
            CType(s, Stream).Position = 0
            My.Computer.Clipboard.SetImage(Image.FromStream(CType(s, Stream)))

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Public Sub FlexchartDrucken()
        Dim p As C1.Chart.Printing.ChartPrinter = New C1.Chart.Printing.ChartPrinter(FlexChart1, False)

        ' The page and printer setup dialogs are shown before the scale is chosen and the chart is
        ' printed.
        p.PageSetup()
        p.PrintSetup()

        Dim rbt As C1.Chart.Printing.ChartPrinter.PrintScale

        ' The flags are tested in order and the first one set decides the scale, so ScaleToFit
        ' wins over the others.
        If Geometry.UiDefaults.ScaleToFitFlag Then
            rbt = C1.Chart.Printing.ChartPrinter.PrintScale.FitInPage
        ElseIf Geometry.UiDefaults.ScaleNoneFlag Then
            rbt = C1.Chart.Printing.ChartPrinter.PrintScale.NoScaling
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag Then
            rbt = C1.Chart.Printing.ChartPrinter.PrintScale.PageWidth
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag Then
            rbt = C1.Chart.Printing.ChartPrinter.PrintScale.PageHeigth
        End If

        p.PrintChart(rbt)
    End Sub

#End Region

    Private Sub OnSaveImageClick(sender As Object, e As EventArgs) Handles BildSpeichernToolStripMenuItem.Click
        FlexchartSpeichern()
    End Sub

    Private Sub OnCopyImageClick(sender As Object, e As EventArgs) Handles BildKopierenToolStripMenuItem.Click
        FlexchartClipboard()
    End Sub

    Private Sub OnPrintImageClick(sender As Object, e As EventArgs) Handles BildDruckenToolStripMenuItem.Click
        FlexchartDrucken()
    End Sub

    Private Sub OnFormShown(sender As Object, e As EventArgs) Handles MyBase.Shown

        Try
            ' Focus is set only after the form is shown, and any failure is ignored.
            EvonDLabel.Focus()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Both data corners are mapped to screen points, and Min and Abs normalise them so the corner
    ''' order does not matter, e.g. (10,200) and (300,50) give a rectangle at (10,50) of 290 by 150.
    ''' </summary>
    Private Sub DrawDataLabel(fx As FlexChart, er As C1.Chart.IRenderEngine, x As Double, y As Double, tx As Double, ty As Double, colorText As Color)
        ' translate data => screen
        Dim pt0 As Object = fx.DataToPoint(New PointF(x, y))
        Dim pt As Object

        pt = fx.DataToPoint(New PointF(tx, ty))

        Using fillBrush As New SolidBrush(colorText), strokeBrush As New SolidBrush(Color.Transparent)
            er.SetFill(fillBrush)
            er.SetStroke(strokeBrush)

            er.DrawRect(Min(pt0.X, pt.X), Min(pt0.Y, pt.Y), Abs(pt.X - pt0.X), Abs(pt.Y - pt0.Y))
        End Using
    End Sub

    Private Sub OnChartRender(sender As Object, e As RenderEventArgs) Handles FlexChart1.Rendering
        Dim er As Object = e.Engine
        Dim fc As Object = TryCast(sender, FlexChart)
        Dim value As Object
        Dim height As Object

        If er Is Nothing OrElse fc Is Nothing Then
            Exit Sub
        End If

        height = 0
        ' The band runs from min(AxisY.Min, 0) up to 0, e.g. Min -20 gives a band from -20 to 0,
        ' and Min 5 gives a band of zero height. If the late-bound comparison fails, value keeps
        ' AxisY.Min.
        value = fc.AxisY.Min

        Try
            If value > 0 Then
                value = 0
            End If
        Catch ex As Exception
        End Try

        DrawDataLabel(fc, er, fc.AxisX.Min, value, fc.AxisX.Max, height, Color.AliceBlue)

    End Sub

    Private Sub OnOwnerDrawCell(sender As Object, e As OwnerDrawCellEventArgs) Handles fgWarten.OwnerDrawCell
        If e.Row < fgWarten.Rows.Count Then

            Try
                Dim gr As C1FlexGrid = CType(sender, C1FlexGrid)

                ' Only columns with a maximum in UserData get bars, and fixed header rows are
                ' skipped.
                If gr.Cols(e.Col).UserData Is Nothing Then Exit Sub
                If e.Row < gr.Rows.Fixed Then Exit Sub

                Dim val As Double
                Dim rec As Rectangle
                Dim maxVal As Double
                If Not Double.TryParse(gr.GetDataDisplay(e.Row, e.Col), Globalization.NumberStyles.Any,
                                       Globalization.CultureInfo.CurrentCulture, val) Then Exit Sub

                rec = e.Bounds
                maxVal = CDbl(gr.Cols(e.Col).UserData)
                ' Bar width is the displayed column width times value over maximum, e.g. width
                ' 100, value 30, maximum 120 gives 25 pixels. A zero maximum makes CInt overflow,
                ' and the Catch then skips the bar.
                rec.Width = CInt(Floor(gr.Cols(e.Col).WidthDisplay * val / maxVal))

                e.DrawCell(DrawCellFlags.Background Or DrawCellFlags.Border)
                ' The gray rectangle is shrunk by 2 and the coloured one by 1 more, which leaves a
                ' 1-pixel gray frame around the bar.
                rec.Inflate(-2, -2)
                e.Graphics.FillRectangle(Brushes.LightGray, rec)
                rec.Inflate(-1, -1)
                Select Case e.Row
                    Case 1
                        e.Graphics.FillRectangle(Brushes.LightGreen, rec)
                    Case Else
                        e.Graphics.FillRectangle(Brushes.OrangeRed, rec)
                End Select
                ' Content is drawn last so the cell text stays on top of the bar.
                e.DrawCell(DrawCellFlags.Content)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub OnHelpClick(sender As Object, e As EventArgs)
        HilfeAufrufen()
    End Sub
End Class
End Namespace
