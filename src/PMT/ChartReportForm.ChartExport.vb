' The partial form class styles the chart axes, checks numeric input typed into a box and into the
' first grid column, and sends menu clicks to export, copy and print actions for the grid and for
' FlexChart1. A valid grid edit is written into an array slot indexed by row, and then Auswerten
' re-evaluates. Saving the chart image and copying it to the clipboard render it through
' SaveImage, and printing uses ChartPrinter. The constructor inserts an extra menu item before the
' last existing entry and then applies localized texts. Failures in chart styling, menu insertion
' and clipboard copy are silently discarded, while save failures are shown in a message box.
Imports System.Management
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports C1.Win.C1Sizer
Imports C1.Win.C1FlexGrid.ImportExport
Imports System.ComponentModel
Imports C1.Win.Chart

Namespace PMT
Partial Public Class ChartReportForm
    Inherits Form

    ''' <summary>
    ''' Each array is declared with upper bound 100, so it has 101 slots, indices 0 through 100;
    ''' _gridValues is indexed directly by the grid row number.
    ''' </summary>
    Private _prices(100) As Double
    Private _quantities(100) As Double
    Private _gridValues(100) As Double
    Private _productIds(100) As Integer
    Private _seriesCValues(100) As Double
    Private _seriesBOrder(100) As Integer

    ''' <summary>
    ''' Gives the chart a 50-pixel margin on every side and gives both axes an axis line, Arial 12
    ''' titles and major gridlines; any exception is discarded, so styling can stop partway without
    ''' notice.
    ''' </summary>
    Public Sub Chart1FormatFestlegen()

        Try

            With FlexChart1
                .Margin = New Padding(50)

                With .AxisX
                    .AxisLine = True
                    .TitleStyle.Font = New System.Drawing.Font("Arial", 12, FontStyle.Regular)
                    .MajorGrid = True
                End With

                With .AxisY
                    .AxisLine = True
                    .TitleStyle.Font = New System.Drawing.Font("Arial", 12, FontStyle.Regular)
                    .MajorGrid = True
                End With
            End With

        Catch Exc As Exception

        End Try

    End Sub

    Public Sub Numein(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NPbox.KeyPress

        ' The error is cleared on every key first, so an earlier rejection message disappears as
        ' soon as an accepted key arrives.
        ErrorProvider1.SetError(CType(sender, Control), "")

        ' And binds tighter than Or, so a key passes if it is a digit, a control key such as
        ' backspace, or the DefaultValue character while the text does not yet contain it; a
        ' second copy of that character is rejected and flagged.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And sender.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1) Then
            ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If

    End Sub

    Private Sub OnGridValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles glsys.ValidateEdit

        ' Only column 1 in rows up to _productCount takes a value; for any other cell the editor
        ' text is blanked instead.
        If e.Row <= _productCount And e.Col = 1 Then

            ErrorProvider1.SetError(C1FlexGrid1, "")

            Try
                ' CSng throws on empty or non-numeric text, which lands in the Catch below.
                Dim nZ As Single = CSng(C1FlexGrid1.Editor.Text)

                ' A negative value is neither stored nor re-evaluated, and the edit is
                ' cancelled.
                If nZ >= 0 Then
                    ' Storing the value before calling Auswerten lets the evaluation see the new
                    ' entry.
                    _gridValues(e.Row) = nZ
                    Auswerten()
                Else
                    ErrorProvider1.SetError(C1FlexGrid1, Localization.SharedState.OkOnly2)
                    e.Cancel = True
                End If

            Catch Exc As Exception

                ErrorProvider1.SetError(C1FlexGrid1, Localization.SharedState.OkOnly2)

                ' Clearing the text and cancelling means the unparseable entry is not committed.
                C1FlexGrid1.Editor.Text = ""

                e.Cancel = True

            End Try

        Else

            C1FlexGrid1.Editor.Text = ""

        End If

    End Sub

    Private Sub OnExcelSaveClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click

        ' Passes the grid that opened the context menu, tagged "Grid", to BindHandler.
        BindHandler(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "Grid")

    End Sub

    Private Sub OnPrintClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DruckenToolStripMenuItem.Click

        ' Passes the same source grid and tag to UnbindHandler.
        UnbindHandler(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "Grid")

    End Sub

    Private Sub OnCopyClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles KopierenToolStripMenuItem.Click

        ' Both counts stay 0 unless the menu opened on C1FlexGrid1; then it is one header row plus
        ' one row per product over 7 columns, e.g. 5 products give 6 rows by 7 columns.
        Dim rowCount As Integer, colCount As Integer
        If ContextMenuStrip1.SourceControl.Name = "C1FlexGrid1" Then
            rowCount = _productCount + 1
            colCount = 7
        End If
        SetGridCell(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)

    End Sub

    Private Sub OnTexCopyClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click

        Dim rowCount As Integer, colCount As Integer
        If ContextMenuStrip1.SourceControl.Name = "C1FlexGrid1" Then
            rowCount = _productCount + 1
            colCount = 7
        End If
        SetGridRange(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)

    End Sub

    Public Sub FlexchartSpeichern()

        Dim dialog As SaveFileDialog
        Dim Format As ImageFormat
        dialog = New SaveFileDialog
        ' When the user types a name without an extension, DefaultExt appends ".png".
        dialog.Filter = "Portable Network Graphic (*.png)|*.png|Windows Bitmap (*.bmp)|*.bmp|JPEG Image (*.jpg)|*.jpg|Tag Image File (*.tif)|*.tif|All Files (*.*)|*.*"
        dialog.DefaultExt = "png"
        dialog.FileName = "ChartImage.png"
        dialog.OverwritePrompt = True
        dialog.CheckPathExists = True
        dialog.RestoreDirectory = False
        dialog.ValidateNames = True

        Try

            ' Nothing is written unless the user confirms the dialog and the chart is visible.
            If dialog.ShowDialog(Me) = DialogResult.OK AndAlso FlexChart1.Visible Then
                Dim ext As Object
                ext = IO.Path.GetExtension(dialog.FileName).TrimStart(CChar("."))
                ' The extension, without its dot and ignoring case, must match an ImageFormat
                ' member name. Otherwise Parse throws, and the outer Catch ends the save
                ' with a message.
                Format = CType([Enum].Parse(GetType(ImageFormat), CStr(ext), True), ImageFormat)
                ' OpenFile creates or truncates the file only once the format is known.
                Dim stream As IO.Stream = dialog.OpenFile()
                ' The Finally disposes the file stream even when SaveImage throws, so the handle
                ' is released before the outer Catch reports the error.
                Try
                    FlexChart1.SaveImage(stream, Format, Geometry.UiDefaults.DefaultDpi, Geometry.UiDefaults.DefaultDpiY)
                Finally
                    If stream IsNot Nothing Then
                        stream.Dispose()
                    End If
                End Try
            End If

        Catch Exc As Exception

            MessageBox.Show(Me, Exc.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Public Sub FlexchartClipboard()

        Try

            Dim ms As Object = New IO.MemoryStream()
            FlexChart1.SaveImage(ms, ImageFormat.Png, Geometry.UiDefaults.DefaultDpi, Geometry.UiDefaults.DefaultDpiY)
            ' SaveImage leaves the stream positioned at its end, and it must be rewound so that
            ' Image.FromStream reads the PNG from its start.
            DirectCast(ms, IO.Stream).Position = 0
            Clipboard.SetImage(Image.FromStream(ms))

        Catch Exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Shows page setup and print setup first, then prints with the scale of the first flag that is
    ''' set, checked in the order Fit, None, FitWidth, FitHeight; if none is set, whichPage keeps
    ''' the enum's zero default. There is no Try here, so printer errors reach the caller.
    ''' </summary>
    Public Sub FlexchartDrucken()

        Dim prn As New C1.Chart.Printing.ChartPrinter(FlexChart1, False)

        prn.PageSetup()

        prn.PrintSetup()

        Dim whichPage As C1.Chart.Printing.ChartPrinter.PrintScale

        If Geometry.UiDefaults.ScaleToFitFlag Then

            whichPage = C1.Chart.Printing.ChartPrinter.PrintScale.Fit

        ElseIf Geometry.UiDefaults.ScaleNoneFlag Then

            whichPage = C1.Chart.Printing.ChartPrinter.PrintScale.None

        ElseIf Geometry.UiDefaults.ScaleToWidthFlag Then

            whichPage = C1.Chart.Printing.ChartPrinter.PrintScale.FitWidth

        ElseIf Geometry.UiDefaults.ScaleToHeightFlag Then

            whichPage = C1.Chart.Printing.ChartPrinter.PrintScale.FitHeight

        End If

        prn.Print(whichPage)

    End Sub

    Private Sub OnSaveChartClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BildSpeichernToolStripMenuItem.Click
        FlexchartSpeichern()
    End Sub

    Private Sub OnCopyChartClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BildKopierenToolStripMenuItem.Click
        FlexchartClipboard()
    End Sub

    Private Sub OnPrintChartClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BildDruckenToolStripMenuItem.Click
        FlexchartDrucken()
    End Sub

    ''' <summary>
    ''' Lets the user re-run the evaluation on demand, the same call a valid grid edit makes.
    ''' </summary>
    Private Sub OnEvaluateClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BerechnenToolStripMenuItem.Click
        Auswerten()
    End Sub

    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' The new item's font is two points larger with the same name, style and unit.
        Try
            Dim tsl As ToolStripMenuItem = New ToolStripMenuItem
            With tsl
                .Text = " globale Vorgaben "
                .Font = New System.Drawing.Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler tsl.Click, AddressOf HilfeAufrufen
            End With

            Dim pos As Integer
            pos = MenuStrip1.Items.Count
            ' Inserting at Count - 1 places the item just before the current last entry, e.g. with
            ' 4 items it goes to index 3 and the old last item moves to index 4; an empty menu
            ' gives index -1, Insert throws, and the item is silently not added.
            MenuStrip1.Items.Insert(pos - 1, tsl)

        Catch Exc As Exception

        End Try

        Me.Text = Localization.SharedState.FormTitle
        EndeToolStripMenuItem.Text = Localization.SharedState.EndeText
        BeispieleToolStripMenuItem.Text = Localization.SharedState.BeispieleText
        Beispiel1ToolStripMenuItem.Text = Localization.SharedState.Beispiel1Text
        Beispiel2ToolStripMenuItem.Text = Localization.SharedState.Beispiel2Text
        Beispiel3ToolStripMenuItem.Text = Localization.SharedState.Beispiel3Text
        DateiToolStripMenuItem.Text = Localization.SharedState.DateiText
        OeffnenToolStripMenuItem.Text = Localization.SharedState.FileFilter
        SpeichernToolStripMenuItem.Text = Localization.SharedState.XmlFilter
        LabelProductCount.Text = Localization.SharedState.ProductCountText & ": "
        ' The first tab's title joins three localized parts with " - "; this block sits outside
        ' the Try, so the form needs at least two tab pages or the constructor throws.
        TabControl1.TabPages(0).Text = Localization.SharedState.TabTitlePart1 & " - " & Localization.SharedState.TabTitlePart2 & " - " & Localization.SharedState.TabTitlePart3
        TabControl1.TabPages(1).Text = Localization.SharedState.TabTitle2
        CopyToolStripMenuItem.Text = Localization.SharedState.CopyText
        PasteToolStripMenuItem.Text = Localization.SharedState.PasteText
        ExcelExportToolStripMenuItem.Text = Localization.SharedState.ExcelExportText
        PrintToolStripMenuItem.Text = Localization.SharedState.PrintText
        PrintImageToolStripMenuItem.Text = Localization.SharedState.PrintImageText
        SaveImageToolStripMenuItem.Text = Localization.SharedState.SaveImageText
        CopyImageToolStripMenuItem.Text = Localization.SharedState.CopyImageText

    End Sub

End Class
End Namespace
