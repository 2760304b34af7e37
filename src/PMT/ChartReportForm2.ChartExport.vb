' Gives the report form its chart export, printing, clipboard and grid-copy actions, and sets up
' its menus and captions at construction. Menu clicks go to FlexchartSpeichern, FlexchartClipboard
' and FlexchartDrucken, which each work on FlexChart1. The grid context menu passes its source
' grid and a row and column count to RunHelperWithRangeAlt. The constructor builds the designer
' controls first, then adds a help menu entry and fills the captions from
' Localization.SharedState.
Imports System.IO
Imports C1.Win.Chart
Imports C1.Chart.Printing
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class ChartReportForm2
    Inherits Form


    Private Sub OnTexCopyClick(ByVal sender As Object, ByVal e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim Zeilen As Integer
        Dim Spalten As Integer
        ' Counts are read from List2 only when this name test passes. Otherwise both counts keep
        ' the Integer default of 0 when passed on.
        If ContextMenuStrip1.SourceControl.Name = "" Then
            Zeilen = List2.Rows.Count
            Spalten = List2.Cols.Count
        End If
        RunHelperWithRangeAlt(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), Zeilen, Spalten)
    End Sub


    Public Sub FlexchartSpeichern()
        Dim sv As SaveFileDialog
        Dim iff As ImageFormat
        sv = New SaveFileDialog
        sv.Filter = "Bitmap (*.bmp)|*.bmp|GIF (*.gif)|*.gif|JPEG (*.jpg)|*.jpg|PNG (*.png)|*.png|TIFF (*.tif)|*.tif"
        sv.DefaultExt = ""
        sv.FileName = ""
        sv.OverwritePrompt = True
        sv.CheckPathExists = True
        sv.RestoreDirectory = False
        sv.ValidateNames = True
        Try
            ' If the chart is hidden, the dialog still appears but nothing is written, and no file
            ' is opened.
            If sv.ShowDialog(Me) = DialogResult.OK AndAlso Me.FlexChart1.Visible Then
                ' Takes the text after the last dot. For "chart.PNG" this gives "PNG", which the
                ' case-insensitive parse below maps to ImageFormat.Png. An extension that is not
                ' an enum member makes Parse throw, and the Catch reports it.
                Dim Endung As Object = sv.FileName.Split(New Char() {"."c}).Last
                'Selects ImageFormat according to file extension
                iff = DirectCast([Enum].Parse(GetType(ImageFormat), CStr(Endung), True), ImageFormat)
                ' The file is opened only once the format is known; Using closes it even if saving throws.
                Using sw As Stream = sv.OpenFile()
                    'Saves chart to stream
                    Me.FlexChart1.SaveImage(sw, iff, Geometry.UiDefaults.DefaultDpi, Geometry.UiDefaults.DefaultDpiY)
                End Using
            End If
        Catch ex As Exception
            ' Shows parse, file and render errors to the user in a box titled with the form
            ' caption.
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub


    Public Sub FlexchartClipboard()
        Try
            ' The chart is rendered as PNG into memory instead of being written to disk.
            Dim MS As Object = New MemoryStream()
            Me.FlexChart1.SaveImage(MS, ImageFormat.Png, Geometry.UiDefaults.DefaultDpi, Geometry.UiDefaults.DefaultDpiY)
            ' Rewinds the stream after SaveImage leaves it at the end. Without this,
            ' Image.FromStream would start reading past the written data.
            DirectCast(MS, MemoryStream).Position = 0
            Clipboard.SetImage(Image.FromStream(MS))
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub


    Public Sub FlexchartDrucken()
        ' PageSetup and PrintSetup show their dialogs before printing, in that order.
        Dim FF As New ChartPrinter(Me.FlexChart1, False)
        FF.PageSetup()
        FF.PrintSetup()
        Dim Skalierung As ChartPrinter.PrintScale
        ' The first flag that is True picks the scale, in the order fit page, actual, width,
        ' height. If none is True, Skalierung keeps its enum default.
        If (Geometry.UiDefaults.ScaleToFitFlag = True) Then
            Skalierung = ChartPrinter.PrintScale.PrintPageScaleFitToPage
        ElseIf (Geometry.UiDefaults.ScaleNoneFlag = True) Then
            Skalierung = ChartPrinter.PrintScale.PrintPageScaleActual
        ElseIf (Geometry.UiDefaults.ScaleToWidthFlag = True) Then
            Skalierung = ChartPrinter.PrintScale.PrintPageScaleFitWidth
        ElseIf (Geometry.UiDefaults.ScaleToHeightFlag = True) Then
            Skalierung = ChartPrinter.PrintScale.PrintPageScaleFitHeight
        End If
        FF.Print(Skalierung)
    End Sub

    ''' <summary>
    ''' The three image menu handlers only forward to the matching public chart method.
    ''' </summary>
    Private Sub OnSaveImageClick(sender As Object, e As EventArgs) Handles BildSpeichernToolStripMenuItem.Click
        FlexchartSpeichern()
    End Sub

    Private Sub OnCopyChartClick(sender As Object, e As EventArgs) Handles BildKopierenToolStripMenuItem.Click
        FlexchartClipboard()
    End Sub

    Private Sub OnPrintChartClick(sender As Object, e As EventArgs) Handles BildDruckenToolStripMenuItem.Click
        FlexchartDrucken()
    End Sub

    Private Sub OnReservedEventOne(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnReservedEventTwo(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnReservedEventThree(sender As Object, e As EventArgs)

    End Sub


    Public Sub New()
        Dim Anzahl As Integer
        InitializeComponent()
        Try
            Dim Hilfe As New ToolStripMenuItem
            With Hilfe
                .Text = ""
                ' Makes the help item's font two points larger than its default, keeping the same
                ' face and style.
                .Font = New Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                AddHandler .Click, AddressOf HilfeAufrufen
            End With
            Anzahl = MenuStrip1.Items.Count
            ' Puts the help item before the last existing menu item. Any failure here, including
            ' an index of -1 on an empty menu, is swallowed.
            MenuStrip1.Items.Insert(Anzahl - 1, Hilfe)
        Catch ex As Exception
        End Try
        Me.Text = Localization.SharedState.FormTitle
        EndeToolStripMenuItem.Text = Localization.SharedState.ExitMenuText
        ' Each caption after this comes from Localization.SharedState, so it follows whatever text
        ' that shared state holds when the form is built.
        lblBedarfsrate.Text = Localization.SharedState.DemandRateText & ""
        lblProduktionsrate.Text = Localization.SharedState.ProductionRateText & ""
        lblLagerkostensatz.Text = Localization.SharedState.StorageCostRateText & ""
        lblRüstkostensatz.Text = Localization.SharedState.SetupCostRateText & ""
        Button1.Text = "" & Localization.SharedState.CalculateText
        KopierenToolStripMenuItem.Text = Localization.SharedState.CopyMenuText
        TeXFormatInsClipboardToolStripMenuItem.Text = Localization.SharedState.TeXClipboardMenuText
        ExcelDateiSpeichernToolStripMenuItem.Text = Localization.SharedState.ExcelSaveMenuText
        DruckenToolStripMenuItem.Text = Localization.SharedState.PrintMenuText
        BildDruckenToolStripMenuItem.Text = Localization.SharedState.PrintImageMenuText
        BildSpeichernToolStripMenuItem.Text = Localization.SharedState.SaveImageMenuText
        BildKopierenToolStripMenuItem.Text = Localization.SharedState.CopyImageMenuText
    End Sub


    Private Sub OnActionButtonClick(sender As Object, e As EventArgs)
        Try
            ' Moves focus to the demand-rate label. Any exception is ignored.
            lblBedarfsrate.Select()
        Catch ex As Exception
        End Try
    End Sub

End Class
End Namespace
