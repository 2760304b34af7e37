Imports C1.Win.Chart
Imports C1.Chart.Printing
Imports System.IO

Namespace PMT
Partial Class SampleSizeForm
    Inherits System.Windows.Forms.Form

    Dim CurrentBin As Integer = 20
    Dim GridLimit As Integer
    Dim SampleCount As Integer
    Dim RawValues(10) As Single
    Dim Deviations(10) As Single
    Dim Weights(21) As Single
    Dim Offsets(21) As Single
    Dim LowerBounds(10) As Single
    Dim UpperBounds(10) As Single
    Dim Thresholds(CurrentBin + 1) As Single
    Dim Totals(CurrentBin + 1) As Single
    Dim Phase As Integer

    Public Sub New()
        Dim itemCount As Integer

        InitializeComponent()

        Try
            Dim helpItem As New ToolStripMenuItem()
            With helpItem
                .Text = ""
                .Font = New Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                AddHandler helpItem.Click, AddressOf OnHelpRequested
            End With
            itemCount = Me.MainMenuStrip.Items.Count
            Me.MainMenuStrip.Items.Insert(itemCount - 1, helpItem)
        Catch ex As Exception
        End Try

        Me.Text = Localization.SharedState.FormTitle
        Me.EndeToolStripMenuItem.Text = Localization.SharedState.EndeMenuText
        Me.BeispieleToolStripMenuItem.Text = Localization.SharedState.BeispieleMenuText
        Me.Beispiel1ToolStripMenuItem.Text = Localization.SharedState.Beispiel1MenuText
        Me.Beispiel2ToolStripMenuItem.Text = Localization.SharedState.Beispiel2MenuText
        Me.Beispiel3ToolStripMenuItem.Text = Localization.SharedState.Beispiel3MenuText
        Me.DemandCountLabel.Text = Localization.SharedState.DemandCountLabelText
        Me.CountLabelWBZ.Text = Localization.SharedState.CountLabelWBZText
        Me.OptionsGroupBox.Text = Localization.SharedState.OptionsGroupText
        Me.MethodGroupBox.Text = Localization.SharedState.MethodGroupText
        Me.SizeGroupBox.Text = Localization.SharedState.SizeGroupText
        Me.Button1.Text = "" & Localization.SharedState.Button1Text
        Me.MainTabControl.TabPages(0).Text = Localization.SharedState.FirstTabText
        Me.MainTabControl.TabPages(1).Text = Localization.SharedState.SecondTabText
        Me.RadioButton1.Text = Localization.SharedState.RadioButton1Text
        Me.RadioButton2.Text = Localization.SharedState.RadioButton2Text
        Me.RadioButton3.Text = Localization.SharedState.RadioButton3Text
        Me.SumPDLabel.Text = Localization.SharedState.SumPDLabelText
        Me.SumPLabel.Text = Localization.SharedState.SumPLabelText
        Me.SampleSizeLabel.Text = Localization.SharedState.SampleSizeLabelText
    End Sub

    Private Sub OnExcelSaveClick(sender As Object, e As System.EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ApplyHelperSetting(CType(Me.GridContextMenu.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), "")
    End Sub

    Private Sub OnPrintClick(sender As Object, e As System.EventArgs) Handles DruckenToolStripMenuItem.Click
        PrintGridWithTitle(CType(Me.GridContextMenu.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), "")
    End Sub

    Private Sub OnCopyClick(sender As Object, e As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim iRow As Integer
        Dim iCol As Integer

        If Me.GridContextMenu.SourceControl.Name = "" Then
            iRow = Me.PrimaryGrid.Rows.Count
            iCol = Me.PrimaryGrid.Cols.Count
        ElseIf Me.GridContextMenu.SourceControl.Name = "" Then
            iRow = Me.SecondaryGrid.Rows.Count
            iCol = Me.SecondaryGrid.Cols.Count
        ElseIf Me.GridContextMenu.SourceControl.Name = "" Then
            iRow = GridLimit + 1
            iCol = 2
        ElseIf Me.GridContextMenu.SourceControl.Name = "" Then
            iRow = SampleCount + 1
            iCol = 2
        End If
        ApplyHelperRange(CType(Me.GridContextMenu.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), iRow, iCol)
    End Sub

    Private Sub OnTexCopyClick(sender As Object, e As System.EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim iRow As Integer
        Dim iCol As Integer

        If Me.GridContextMenu.SourceControl.Name = "" Then
            iRow = Me.PrimaryGrid.Rows.Count
            iCol = Me.PrimaryGrid.Cols.Count
        ElseIf Me.GridContextMenu.SourceControl.Name = "" Then
            iRow = Me.SecondaryGrid.Rows.Count
            iCol = Me.SecondaryGrid.Cols.Count
        ElseIf Me.GridContextMenu.SourceControl.Name = "" Then
            iRow = GridLimit + 1
            iCol = 2
        ElseIf Me.GridContextMenu.SourceControl.Name = "" Then
            iRow = SampleCount + 1
            iCol = 2
        End If
        ApplyHelperSize(CType(Me.GridContextMenu.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), iRow, iCol)
    End Sub

    Public Sub FlexchartSpeichern()
        ' Saves the current image to the specified file.
        Dim fd As SaveFileDialog
        Dim fmt As ImageFormat

        fd = New SaveFileDialog
        fd.Filter =
            "Bilder|*.bmp;*.gif;*.png;*.jpg|BMP|*.bmp|GIF|*.gif|PNG|*.png|JPG|*.jpg"
        fd.DefaultExt = ""
        fd.FileName = ""
        fd.OverwritePrompt = True
        fd.CheckPathExists = True
        fd.RestoreDirectory = False
        fd.ValidateNames = True

        Try
            If fd.ShowDialog(Me) = Windows.Forms.DialogResult.OK AndAlso
                Me.ResultChart.Visible Then
                Dim ext As String = Path.GetExtension(fd.FileName).TrimStart("."c)
                fmt = CType([Enum].Parse(GetType(ImageFormat), ext,
                    True), ImageFormat)
                Dim s As Stream = fd.OpenFile
                Try
                    Me.ResultChart.SaveImage(s, fmt, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
                Finally
                    If s IsNot Nothing Then s.Dispose()
                End Try
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        Finally
            fd.Dispose()
        End Try
    End Sub

    Public Sub FlexchartClipboard()
        Try
            ' save chart as PNG stream to memory
            Dim s As New System.IO.MemoryStream

            Me.ResultChart.SaveImage(s, ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
            s.Position = 0

            ' place image from memory stream on the clipboard
            Clipboard.SetImage(Image.FromStream(s))
        Catch exc As Exception
            MessageBox.Show(Me, exc.Message)
        End Try
    End Sub

    Public Sub FlexchartDrucken()
        Dim printer As New ChartPrinter(Me.ResultChart, False)
        printer.PageSetup()
        printer.PrintSetup()
        Dim ps As ChartPrinter.PrintScale
        If Geometry.UiDefaults.ScaleToFitFlag = True Then
            ps = ChartPrinter.PrintScale.ShrinkToFit
        ElseIf Geometry.UiDefaults.ScaleNoneFlag = True Then
            ps = ChartPrinter.PrintScale.ActualSize
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag = True Then
            ps = ChartPrinter.PrintScale.ClipToPage
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag = True Then
            ps = ChartPrinter.PrintScale.StretchToFill
        End If
        printer.Print(ps)
    End Sub

    Private Sub OnSaveImageClick(sender As Object, e As System.EventArgs) Handles BildSpeichernToolStripMenuItem.Click
        FlexchartSpeichern()
    End Sub

    Private Sub OnCopyImageClick(sender As Object, e As System.EventArgs) Handles BildKopierenToolStripMenuItem.Click
        FlexchartClipboard()
    End Sub

    Private Sub OnPrintImageClick(sender As Object, e As System.EventArgs) Handles BildDruckenToolStripMenuItem.Click
        FlexchartDrucken()
    End Sub

    Private Sub OnCloseClick(sender As Object, e As System.EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ResetToPhaseOne(sender As Object, e As System.EventArgs) Handles RadioButton1.Click
        Allesinit()
        Phase = 1
        Me.SumDTextBox.Visible = True
        Me.SumPDLabel.Visible = True

        Me.ProbabilityGrid.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        Me.ProbabilityGrid.Item(0, 0) = "Qubitgkeit"
        Me.ProbabilityGrid.Item(0, 1) = "Wert "
        Me.ProbabilityGrid.Select(1, 0)
    End Sub

    Private Sub OnSizerResized(sender As Object, e As C1.Win.C1Sizer.C1SizerEventArgs)
        ApplyGridLayout(Nothing, Nothing)
    End Sub

End Class
End Namespace
