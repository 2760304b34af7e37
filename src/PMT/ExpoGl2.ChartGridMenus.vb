' Provides the chart and grid handling of the ExpoGl2 form: a key filter for numeric text boxes,
' column sizing for two grids, the three derived start values that fill both grids, an X-axis
' scrollbar for FlexChart1, and context-menu actions that save, copy or print charts and grids.
' Menu handlers take the control that opened the menu from SourceControl and pass it to the
' matching helper. The form's Shown event and the sizer resize handler both rerun the column
' layout. InitStartwerte shares _binWidth and the three buffers, and the scrollbar field is
' created once and then kept.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer
Imports C1.Win.Chart
Imports C1.Win.Chart.Interaction
Imports System.IO
Imports C1.Chart.Printing

Namespace PMT
Partial Public Class ExpoGl2
    Inherits Form



    Sub Numein(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' The error is cleared on every key press, so an earlier error disappears as soon as the
        ' next accepted key arrives.
        ErrorProvider1.SetError(CType(sender, Control), "")

        ' Passes digits and control keys such as Backspace. The character in
        ' UiDefaults.DefaultValue passes only while the sender's text does not contain it yet (the
        ' text is read late-bound).
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And sender.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then

            ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.OkOnly2)

            ' Handled = True stops the rejected character from reaching the text.
            e.Handled = True

        End If

    End Sub

    Private Sub AlignGridColumns(ByVal a As Object, ByVal b As EventArgs)

        With Grid1
            For CurrentColumn = 0 To .Cols.Count - 1
                ' Each column gets an equal share, rounded by CInt: with a 500 px client width and
                ' 3 columns, each column is 167 px wide. With zero columns the loop never runs, so
                ' there is no division.
                .Cols(CurrentColumn).Width = CInt(.ClientSize.Width / .Cols.Count)
                .Cols(CurrentColumn).TextAlign = TextAlignEnum.CenterCenter
            Next
        End With

        With Grid2
            ' With no fixed row, Grid2 has no header, and its single column fills the grid.
            .Rows.Fixed = 0
            .Cols(0).Width = .ClientSize.Width
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
        End With

    End Sub

    ''' <summary>
    ''' StartPosition is read only when the form is shown, so this must run before Show or
    ''' ShowDialog to have any effect.
    ''' </summary>
    Public Sub fensteroeffnen()
        Me.StartPosition = FormStartPosition.CenterParent
        WindowState = FormWindowState.Maximized
    End Sub


    Public Sub InitStartwerte()
        Dim Text As String

        ' A value of 0 does not throw here. In Single arithmetic the divisions below then give
        ' infinite or NaN values.
        _binWidth = CSng(AlphaTextBox.Text)

        ' Example with BinZeroTextBox 100, BinOneTextBox 10 and AlphaTextBox 0.5: 100 - 10 * 0.5 / 0.5 = 90. Value 2
        ' gives 80 and Value 3 gives 110. CSng throws on non-numeric text. The three buffers need
        ' at least one element each.
        _dataBuffer2(0) = CSng(BinZeroTextBox.Text) - CSng(BinOneTextBox.Text) * (1 - _binWidth) / _binWidth

        Text = "Value 1: " & BinZeroTextBox.Text & " - " & BinOneTextBox.Text & " * (1 - " & AlphaTextBox.Text & ") / " & AlphaTextBox.Text & " = " & Format(_dataBuffer2(0), "0.00")

        Grid2.AddItem(Text)

        ' The offset here is twice that of Value 1. Value 1 is held in _dataBuffer2, Value 2 in
        ' _binCounts and Value 3 in _dataBuffer4.
        _binCounts(0) = CSng(BinZeroTextBox.Text) - 2 * CSng(BinOneTextBox.Text) * (1 - _binWidth) / _binWidth

        Text = "Value 2: " & BinZeroTextBox.Text & " - 2 * " & BinOneTextBox.Text & " * (1 - " & AlphaTextBox.Text & ") / " & AlphaTextBox.Text & " = " & Format(_binCounts(0), "0.00")

        Grid2.AddItem(Text)

        _dataBuffer4(0) = CSng(BinZeroTextBox.Text) + CSng(BinOneTextBox.Text)

        Text = "Value 3: " & BinZeroTextBox.Text & " + " & BinOneTextBox.Text & " = " & Format(_dataBuffer4(0), "0.00")

        Grid2.AddItem(Text)

        ' AddItem splits the string at the tab, so "1" goes in the first column and Value 3 in the
        ' second.
        Grid1.AddItem(Format(1, "0") & vbTab & Format(_dataBuffer4(0), "0.00") & "")

    End Sub

    Public Sub SetupRangeSelector()

        ' This runs on every Rendered event. Because of the Nothing checks, the scrollbar is
        ' created and its handler attached only once, so ValueChanged handlers do not pile up
        ' across redraws.
        If _startScrollbar Is Nothing Then

            If _endScrollbar Is Nothing Then

                ' Erstellt das Axis-Scrollbar Interaction-Objekt
                _startScrollbar = New AxisScrollbar(FlexChart1.AxisX)

                AddHandler _startScrollbar.ValueChanged, AddressOf SyncScrollbarWithAxis

            End If


        End If
    End Sub


    ' Synchronisiert die Hauptachse mit dem RangeSelector-Steuerelement
    Private Sub SyncScrollbarWithAxis(ByVal a As Object, ByVal b As EventArgs)
        ' Every scrollbar move copies both ends of the selected range onto the axis, so the chart
        ' shows only that window.
        FlexChart1.AxisX.Min = _startScrollbar.LowerValue
        FlexChart1.AxisX.Max = _startScrollbar.UpperValue
    End Sub

    Private Sub HandleIgnoredEvent(ByVal a As Object, ByVal b As EventArgs)
    End Sub

    ''' <summary>
    ''' The scrollbar is set up after the first render, which means FlexChart1.AxisX already exists
    ''' by then.
    ''' </summary>
    Private Sub OnChartRendered(ByVal a As Object, ByVal b As RenderEventArgs) Handles FlexChart1.Rendered
        SetupRangeSelector()

    End Sub

    Public Sub FlexchartSpeichern(ByVal flexchart As FlexChart)

        Dim sfd As SaveFileDialog
        sfd = New SaveFileDialog()
        sfd.Filter = "PNG (*.png)|*.png|JPG (*.jpg)|*.jpg|SVG (*.svg)|*.svg"
        sfd.DefaultExt = "png"
        sfd.FileName = "Chart"
        sfd.OverwritePrompt = True
        sfd.CheckPathExists = True
        sfd.RestoreDirectory = False
        sfd.ValidateNames = True
        Try
            ' The extension is parsed case-insensitively into an ImageFormat member. For example,
            ' "Chart.PNG" gives "PNG", which matches Png. An extension with no matching member
            ' makes Parse throw before OpenFile runs, so no file is created, and the Catch shows
            ' the message.
            If sfd.ShowDialog(Me) = DialogResult.OK AndAlso flexchart.Visible Then
                ' get image format from file extension, before the file is opened
                Dim img As ImageFormat =
                        CType([Enum].Parse(GetType(ImageFormat),
                        Path.GetExtension(sfd.FileName).TrimStart("."c), True), ImageFormat)
                Using stream As Stream = sfd.OpenFile()
                    ' export image
                    flexchart.SaveImage(stream, img, Geometry.UiDefaults.DefaultDpi, Geometry.UiDefaults.DefaultDpiY)
                End Using
            End If
        Catch ex As Exception
            ' A failure in the dialog, the parse, the file or the export is reported only as the
            ' exception text.
            MessageBox.Show(Me, ex.Message)
        End Try

    End Sub

    Public Sub FlexchartClipboard(ByVal flexchart As FlexChart)
        Try

            Dim memStream As Object
            memStream = New MemoryStream()
            Using CType(memStream, IDisposable)
                flexchart.SaveImage(memStream, ImageFormat.Png, Geometry.UiDefaults.DefaultDpi, Geometry.UiDefaults.DefaultDpiY)
                ' The stream is rewound because SaveImage leaves the position at the end. Without
                ' this, Image.FromStream would find nothing to decode.
                CType(memStream, Stream).Position = 0

                ' The clipboard gets its own copy, which it keeps after the stream and the
                ' decoded image are disposed.
                Using img As Image = Image.FromStream(memStream)
                    Clipboard.SetImage(New Bitmap(img))
                End Using
            End Using
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Public Sub FlexchartDrucken(ByVal flexchart As FlexChart)

        Dim printer As ChartPrinter = New ChartPrinter(flexchart, False)
        ' Page and printer setup both run before the scale is chosen and Print is called.
        printer.PageSetup()
        printer.PrinterSetup()
        Dim scale As ChartPrinter.PrintScale
        ' The flags are tested in a fixed order and the first true one wins. If both
        ' ScaleToFitFlag and ScaleNoneFlag are set, Fit is used.
        If Geometry.UiDefaults.ScaleToFitFlag Then
            scale = ChartPrinter.PrintScale.Fit
        ElseIf Geometry.UiDefaults.ScaleNoneFlag Then
            scale = ChartPrinter.PrintScale.None
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag Then
            scale = ChartPrinter.PrintScale.Width
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag Then
            scale = ChartPrinter.PrintScale.Height
        End If

        printer.Print(scale)

    End Sub

    Private Sub OnSaveImageClick(ByVal a As Object, ByVal b As EventArgs) Handles SaveImageMenuItem.Click
        ' SourceControl is the control that opened ChartContextMenu. The cast expects a FlexChart
        ' and throws for any other control.
        FlexchartSpeichern(CType(ChartContextMenu.SourceControl, FlexChart))
    End Sub

    Private Sub OnCopyImageClick(ByVal a As Object, ByVal b As EventArgs) Handles CopyImageMenuItem.Click
        FlexchartClipboard(CType(ChartContextMenu.SourceControl, FlexChart))
    End Sub

    Private Sub OnPrintImageClick(ByVal a As Object, ByVal b As EventArgs) Handles PrintImageMenuItem.Click
        FlexchartDrucken(CType(ChartContextMenu.SourceControl, FlexChart))
    End Sub

    Private Sub OnPrintClick(ByVal a As Object, ByVal b As EventArgs) Handles PrintMenuItem.Click
        ' Printing and the export on the next handler both act on whichever grid opened
        ' GridContextMenu. Each passes the same "MR" argument.
        Call PrintGridReport(CType(GridContextMenu.SourceControl, C1FlexGrid), "MR")
    End Sub

    Private Sub OnExcelSaveClick(ByVal a As Object, ByVal b As EventArgs) Handles ExcelSaveMenuItem.Click
        Call ExportGridToFile(CType(GridContextMenu.SourceControl, C1FlexGrid), "MR")
    End Sub

    Private Sub OnCopyClick(ByVal a As Object, ByVal b As EventArgs) Handles CopyMenuItem.Click

        Dim i As Integer
        Dim j As Integer

        ' The grid to copy comes from SourceControl, but the row and column counts are chosen by
        ' its Name. "Griduu" gives Grid1's counts and "Grid_2" gives Grid2's. Any other name
        ' leaves both counts at 0.
        If GridContextMenu.SourceControl.Name = "Griduu" Then
            i = Grid1.Rows.Count
            j = Grid1.Cols.Count

        ElseIf GridContextMenu.SourceControl.Name = "Grid_2" Then
            i = Grid2.Rows.Count
            j = Grid2.Cols.Count
        End If

        Call fgKopieren(CType(GridContextMenu.SourceControl, C1FlexGrid), i, j)

    End Sub

    Private Sub OnTexCopyClick(ByVal a As Object, ByVal b As EventArgs) Handles TexClipboardMenuItem.Click

        Dim erster As Integer
        Dim zweiter As Integer

        ' The counts are chosen the same way as in the copy handler and then passed to
        ' fgKopierenTex.
        If GridContextMenu.SourceControl.Name = "Griduu" Then
            erster = Grid1.Rows.Count
            zweiter = Grid1.Cols.Count

        ElseIf GridContextMenu.SourceControl.Name = "Grid_2" Then
            erster = Grid2.Rows.Count
            zweiter = Grid2.Cols.Count
        End If

        Call fgKopierenTex(CType(GridContextMenu.SourceControl, C1FlexGrid), erster, zweiter)

    End Sub

    Private Sub OnFormShown(ByVal a As Object, ByVal b As System.EventArgs) Handles Me.Shown
        ' Column widths depend on the client size, which is final only once the form is shown.
        AlignGridColumns(Nothing, Nothing)
    End Sub

    Private Sub OnSizerResizeAlign(ByVal a As Object, ByVal b As C1.Win.C1Sizer.C1SizerEventArgs)
        ' The grids are realigned after each sizer resize, so the columns keep filling the new
        ' client width.
        AlignGridColumns(Nothing, Nothing)
    End Sub

End Class
End Namespace
