' Sets up a form whose menus, labels and tabs take their text from Localization.SharedState, and
' adds one extra menu item wired to HilfeAufrufen. Context-menu commands act on whichever
' C1FlexGrid opened ContextMenuStrip1, passing that grid to the fgDrucken, fgAlsExcelSpeichern,
' fgKopieren and fgKopierenTex helpers. The chart menu items hand off to three public routines
' that save FlexChart1 to a file, copy it to the clipboard as PNG, or print it. Grid column widths
' are recomputed whenever the form resizes.
Option Strict Off
Option Explicit On

Imports System.IO
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart
Imports C1.Chart.Printing

Namespace PMT
Partial Public Class EFDiskr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Upper bound 10 gives 11 slots, indices 0 to 10; the same holds for the two arrays below.
    ''' </summary>
    Private Demands(10) As Single
    Private Probabilities(10) As Single
    Private UnitCosts(10) As Single


    ''' <summary>
    ''' InitializeComponent must run first, because the rest of the constructor uses MenuStrip1 and
    ''' the other designer controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        Try
            Dim HilfeMenuItem As New ToolStripMenuItem()
            With HilfeMenuItem
                .Text = ""
                ' The new font keeps the item's name, style and unit and adds 2 to its size, so a
                ' 9-unit font becomes 11.
                .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler HilfeMenuItem.Click, AddressOf HilfeAufrufen
            End With
            Dim Anzahl As Integer = MenuStrip1.Items.Count
            ' Inserting at Count - 1 places the item before the last existing entry: with 4 items
            ' it goes to index 3 and the old last item moves to 4. With an empty strip the index
            ' is -1, the insert throws, and the empty Catch leaves the menu without the extra
            ' item.
            MenuStrip1.Items.Insert(Anzahl - 1, HilfeMenuItem)
        Catch ex As Exception
        End Try

        Me.Text = Localization.SharedState.FormTitle
        OptionenMenuItem.Text = Localization.SharedState.MenuOptions
        EndeMenuItem.Text = Localization.SharedState.MenuExit
        BeispieleMenuItem.Text = Localization.SharedState.MenuExamples
        Beispiel1MenuItem.Text = Localization.SharedState.MenuExample1
        Beispiel2MenuItem.Text = Localization.SharedState.MenuExample2
        Beispiel3MenuItem.Text = Localization.SharedState.MenuExample3
        BestellpunktSMenuItem.Text = Localization.SharedState.MenuReorderPoint & ""
        FehlmengeEFMenuItem.Text = Localization.SharedState.MenuShortage & ""
        lblAnzahlNachfrage.Text = Localization.SharedState.LabelDemandCount
        GroupBox1.Text = Localization.SharedState.GroupBoxTitle
        Button1.Text = "" & Localization.SharedState.ButtonText
        lblSumPD.Text = Localization.SharedState.LabelSumPD
        TabControl1.TabPages(0).Text = Localization.SharedState.TabTable
        TabControl1.TabPages(1).Text = Localization.SharedState.TabChart
        KopierenMenuItem.Text = Localization.SharedState.MenuCopy
        TeXFormatInsClipboardMenuItem.Text = Localization.SharedState.MenuTeXClipboard
        ExcelDateiSpeichernMenuItem.Text = Localization.SharedState.MenuExcelSave
        DruckenMenuItem.Text = Localization.SharedState.MenuPrint
    End Sub


#Region "X-Wert Einlesen"

    ''' <summary>
    ''' Gives each of columns 0 to 2 an equal share of the grid's client width divided by the total
    ''' column count. For example, 301 / 3 = 100.33 becomes 100, because CInt rounds.
    ''' </summary>
    Private Sub SizeProbGridColumns(ByVal a As Object, ByVal b As System.EventArgs) Handles MyBase.Resize
        With List1
            .Cols(0).Width = CInt(.ClientSize.Width / .Cols.Count)
            .Cols(1).Width = CInt(.ClientSize.Width / .Cols.Count)
            .Cols(2).Width = CInt(.ClientSize.Width / .Cols.Count)
        End With
    End Sub


    ''' <summary>
    ''' Passes Nothing for both arguments, since SizeProbGridColumns reads neither of them.
    ''' </summary>
    Private Sub HandleFormResize(ByVal a As Object, ByVal b As System.EventArgs)
        SizeProbGridColumns(Nothing, Nothing)
    End Sub


    Private Sub OnPrintClick(ByVal a As Object, ByVal b As System.EventArgs) Handles DruckenMenuItem.Click
        ' SourceControl is the control that opened the context menu. CType throws if that control
        ' is not a C1FlexGrid.
        fgDrucken(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    Private Sub OnExcelSaveClick(ByVal a As Object, ByVal b As System.EventArgs) Handles ExcelDateiSpeichernMenuItem.Click
        fgAlsExcelSpeichern(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    Private Sub OnCopyClick(ByVal a As Object, ByVal b As System.EventArgs) Handles KopierenMenuItem.Click
        ' The row and column counts stay 0 unless a name test matches. The first matching test
        ' wins, so List1 is checked before fgProb.
        Dim z As Integer
        Dim s As Integer
        If ContextMenuStrip1.SourceControl.Name = "" Then
            z = List1.Rows.Count
            s = List1.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            z = fgProb.Rows.Count
            s = fgProb.Cols.Count
        End If
        fgKopieren(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), z, s)
    End Sub


    ''' <summary>
    ''' Uses the same grid selection as OnCopyClick but produces TeX output instead of a plain copy.
    ''' </summary>
    Private Sub OnTexCopyClick(ByVal a As Object, ByVal b As System.EventArgs) Handles TeXFormatInsClipboardMenuItem.Click
        Dim z As Integer
        Dim s As Integer
        If ContextMenuStrip1.SourceControl.Name = "" Then
            z = List1.Rows.Count
            s = List1.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            z = fgProb.Rows.Count
            s = fgProb.Cols.Count
        End If
        fgKopierenTex(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), z, s)
    End Sub

#End Region


    ''' <summary>
    ''' The dialog always opens. The chart is written only when the user confirms and FlexChart1 is
    ''' visible; any exception is shown in a message box instead.
    ''' </summary>
    Public Sub FlexchartSpeichern()
        Dim SpeicherDialog As New SaveFileDialog()
        Dim BildFormat As ImageFormat
        SpeicherDialog.Filter = ""
        SpeicherDialog.DefaultExt = ""
        SpeicherDialog.FileName = ""
        SpeicherDialog.OverwritePrompt = True
        SpeicherDialog.CheckPathExists = True
        SpeicherDialog.RestoreDirectory = False
        SpeicherDialog.ValidateNames = True
        Try
            If SpeicherDialog.ShowDialog(Me) = DialogResult.OK AndAlso FlexChart1.Visible Then
                ' The extension is parsed before the file is created. An extension that names no
                ' ImageFormat member therefore throws before any file is opened.
                Dim Endung As Object = Path.GetExtension(SpeicherDialog.FileName).TrimStart("."c)
                ' The parse ignores case, so "report.PNG" yields "PNG" and then ImageFormat.Png.
                BildFormat = CType([Enum].Parse(GetType(ImageFormat), CStr(Endung), True), ImageFormat)
                ' Using closes the file stream even when SaveImage throws.
                Using Datei As Stream = SpeicherDialog.OpenFile()
                    FlexChart1.SaveImage(Datei, BildFormat, Geometry.UiDefaults.DefaultDpi, Geometry.UiDefaults.DefaultDpiY)
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub


    Public Sub FlexchartClipboard()
        Try
            Dim Speicher As New MemoryStream()
            FlexChart1.SaveImage(Speicher, ImageFormat.Png, Geometry.UiDefaults.DefaultDpi, Geometry.UiDefaults.DefaultDpiY)
            ' Writing leaves the stream positioned at its end. Rewinding lets Image.FromStream
            ' read the PNG data from the start.
            Speicher.Position = 0
            Clipboard.SetImage(Image.FromStream(Speicher))
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub


    Public Sub FlexchartDrucken()
        ' The user gets the page setup dialog and then the print setup dialog before printing
        ' starts.
        Dim NeuPrinter As ChartPrinter
        NeuPrinter = New ChartPrinter(FlexChart1, False)
        NeuPrinter.PageSetup()
        NeuPrinter.PrintSetup()
        Dim Skalierung As ChartPrinter.PrintScale
        ' The flags are tested in order and the first true one wins. If none is set, Skalierung
        ' keeps the enum's default value.
        If Geometry.UiDefaults.ScaleToFitFlag Then
            Skalierung = ChartPrinter.PrintScale.Fit
        ElseIf Geometry.UiDefaults.ScaleNoneFlag Then
            Skalierung = ChartPrinter.PrintScale.None
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag Then
            Skalierung = ChartPrinter.PrintScale.FitWidth
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag Then
            Skalierung = ChartPrinter.PrintScale.FitHeight
        End If
        NeuPrinter.Print(Skalierung)
    End Sub


    ''' <summary>
    ''' The three chart menu handlers only delegate. The export routines are Public, so other code
    ''' can call them directly.
    ''' </summary>
    Private Sub OnSaveImageClick(ByVal a As Object, ByVal b As System.EventArgs) Handles BildSpeichernMenuItem.Click
        FlexchartSpeichern()
    End Sub

    Private Sub OnCopyImageClick(ByVal a As Object, ByVal b As System.EventArgs) Handles BildKopierenMenuItem.Click
        FlexchartClipboard()
    End Sub

    Private Sub OnPrintImageClick(ByVal a As Object, ByVal b As System.EventArgs) Handles BildDruckenMenuItem.Click
        FlexchartDrucken()
    End Sub


End Class
End Namespace
