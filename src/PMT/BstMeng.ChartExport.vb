' Part of the BstMeng form that exports its FlexChart as an image file, a clipboard picture or a
' printout, with the three image menu items routing to those routines. The constructor adds a
' larger-font menu item that opens help and fills the captions from the shared localization state.
' The remaining event code keeps the first list column as wide as the list and passes a layout
' label to ut.Umbruch.
Imports PMT.Globals
Imports Lassalle.Flow
Imports System.Drawing.Text
Imports C1.Win.C1FlexGrid
Imports C1.Chart
Imports System.IO
Imports C1.Chart.Printing
Imports PMT.Extensions.FormExtension
Imports System.Data.SqlClient
Imports PMT.Extensions.MiscExtension
Namespace PMT
Partial Public Class BstMeng
    Inherits Form

#Region "Flexchart"
    Public Sub FlexchartSpeichern()
        Dim dlg As SaveFileDialog = Nothing
        Dim imgFormat As C1.Win.Chart.ImageFormat

        dlg = New SaveFileDialog()
        dlg.Filter = "PNG (*.png)|*.png|JPG (*.jpg)|*.jpg|All Files|*.*"
        dlg.DefaultExt = "png"
        dlg.FileName = ""
        dlg.OverwritePrompt = True
        dlg.CheckPathExists = True
        dlg.RestoreDirectory = False
        dlg.ValidateNames = True

        Try

            ' Cancelling the dialog or a hidden chart skips saving entirely, without any message.
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK AndAlso FlexChart1.Visible Then
                ' The extension without its dot, ignoring case, picks the image format, so
                ' "chart.PNG" parses as Png. An extension with no matching format member
                ' throws before the file is opened, and the catch below reports it.
                imgFormat = CType([Enum].Parse(GetType(C1.Win.Chart.ImageFormat), Path.GetExtension(dlg.FileName).TrimStart("."c), True), C1.Win.Chart.ImageFormat)
                ' OpenFile creates or overwrites the chosen file, and Using closes it even if
                ' SaveImage throws.
                Using stream As Stream = dlg.OpenFile()
                    FlexChart1.SaveImage(stream, imgFormat, Geometry.UiDefaults.DefaultDpi, Geometry.UiDefaults.DefaultDpiY)
                End Using
            End If

        Catch ex As Exception
            ' Any failure, from a bad extension to a write error, is only shown to the user and
            ' not rethrown.
            MessageBox.Show(Me, ex.Message)
        End Try


    End Sub
    ''' <summary>
    ''' Kopiert die Charts in die Zwischenablage
    ''' </summary>
    Public Sub FlexchartClipboard()

        Try
            Dim ms = New MemoryStream()
            FlexChart1.SaveImage(ms, C1.Win.Chart.ImageFormat.Png, Geometry.UiDefaults.DefaultDpi, Geometry.UiDefaults.DefaultDpiY)
            ' SaveImage leaves the stream positioned at its end, so it must be rewound for
            ' Image.FromStream to read the PNG from the start.
            ms.Position = 0
            Clipboard.SetImage(Image.FromStream(ms))

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Druckt die Flexcharts aus
    ''' </summary>
    Public Sub FlexchartDrucken()
        Dim cp = New ChartPrinter(FlexChart1, False)

        ' Cancelling the page setup or the print dialog ends the routine without printing.
        If Not cp.ShowPageSetup() Then Exit Sub
        ' Print-Dialog einbinden
        If Not cp.ShowPrintSetup() Then Exit Sub

        ' The flags are tested in order, so Fit wins over None, None over FitWidth, and FitWidth
        ' over FitHeight; with no flag set, ps keeps the enum's zero value.
        Dim ps As ChartPrinter.PrintScale
        If Geometry.UiDefaults.ScaleToFitFlag Then
            ps = ChartPrinter.PrintScale.Fit
        ElseIf Geometry.UiDefaults.ScaleNoneFlag Then
            ps = ChartPrinter.PrintScale.None
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag Then
            ps = ChartPrinter.PrintScale.FitWidth
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag Then
            ps = ChartPrinter.PrintScale.FitHeight
        End If

        cp.Print(ps)

    End Sub

    ''' <summary>
    ''' All three image handlers only forward to the export routines above.
    ''' </summary>
    Private Sub SaveChartClick(sender As Object, e As EventArgs) Handles BildSpeichernToolStripMenuItem.Click
        FlexchartSpeichern()
    End Sub

    Private Sub CopyChartClick(sender As Object, e As EventArgs) Handles BildKopierenToolStripMenuItem.Click
        FlexchartClipboard()
    End Sub

    Private Sub PrintChartClick(sender As Object, e As EventArgs) Handles BildDruckenToolStripMenuItem.Click
        FlexchartDrucken()
    End Sub
#End Region
#Region "ctl"
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Try
            Dim t As New ToolStripMenuItem
            With t
                .Text = ""
                ' The new item keeps its default font's name, style and unit, but its size is two
                ' units larger.
                .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler t.Click, AddressOf HilfeAufrufen
            End With
            Dim i As Integer = MenuStrip1.Items.Count
            ' Inserting at Count - 1 places the item just before the last menu entry; on an empty
            ' strip the index is -1, Insert throws, and the empty catch leaves the menu without
            ' it.
            MenuStrip1.Items.Insert(i - 1, t)
        Catch ex As Exception
        End Try

        ' Captions are read once here, so later changes to the shared localization state are not
        ' reflected.
        Me.Text = Localization.SharedState.FormTitle
        EndeToolStripMenuItem.Text = Localization.SharedState.ExitText
        lblBedarfsrate.Text = Localization.SharedState.DemandRateText & ""
        lblLagerkostensatz.Text = Localization.SharedState.StorageCostText & ""
        lblBestellkostensatz.Text = Localization.SharedState.OrderCostRateText & ""
        Button1.Text = "" & Localization.SharedState.ButtonText
        KopierenToolStripMenuItem.Text = Localization.SharedState.CopyText
        TeXFormatInsClipboardToolStripMenuItem.Text = Localization.SharedState.TexClipboardText
        ExcelDateiSpeichernToolStripMenuItem.Text = Localization.SharedState.ExcelSaveText
        DruckenToolStripMenuItem.Text = Localization.SharedState.PrintText
        BildDruckenToolStripMenuItem.Text = Localization.SharedState.PrintImageText
        BildSpeichernToolStripMenuItem.Text = Localization.SharedState.SaveImageText
        BildKopierenToolStripMenuItem.Text = Localization.SharedState.CopyImageText
    End Sub


#End Region

#Region "Events"
    Private Sub OnFormResize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ' Matching column 0 to the client width makes the single column fill the list after each
        ' form resize.
        List2.Cols(0).Width = List2.ClientSize.Width

    End Sub

    ''' <summary>
    ''' The walk runs from the form's C1Sizer controls into their TableLayoutPanels. It passes only
    ''' the first Label it finds to ut.Umbruch, because Exit Sub then leaves the whole method.
    ''' </summary>
    Private Sub FormatTableLabels(sender As System.Object, e As System.EventArgs)
        ' Any exception from the walk is swallowed, so a failure leaves the labels unchanged.
        Try
            Dim ct As Control
            For Each ct In Me.Controls
                If TypeOf ct Is C1.Win.C1Sizer.C1Sizer Then
                    Dim TLP As Control
                    For Each TLP In ct.Controls
                        If TypeOf TLP Is TableLayoutPanel Then
                            Dim lb As Control
                            For Each lb In TLP.Controls
                                If TypeOf lb Is Label Then
                                    ut.Umbruch(lb)
                                    Exit Sub
                                End If
                            Next
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

#End Region
End Class
End Namespace
