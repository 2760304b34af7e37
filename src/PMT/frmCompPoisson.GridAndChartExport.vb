' Part of the Poisson form that sets up localized captions and a help menu entry, highlights list
' rows as the user types, and exports grids and the chart. The grid commands in the context menu
' act on whichever C1FlexGrid opened that menu, handing it to shared helpers for printing, Excel
' saving and plain or TeX copying. The chart commands render FlexChart1 to a file, the clipboard
' or the printer, using size and scale settings read from Geometry.UiDefaults. Leaving the Lambda
' box stores the new value and clears the chart and the list, so results for an earlier value are
' not left on screen.
Namespace PMT
Partial Public Class frmCompPoisson
    Inherits Form

    ''' <summary>
    ''' VB array bounds are inclusive, so each array holds one more element than its number, for
    ''' example 11 counts here and 1001 values in the 1000-sized arrays.
    ''' </summary>
    Dim _countBins(10) As Integer
    Dim _probabilities(10) As Single
    Dim _expectedValues(1000) As Single
    Dim _cumulative(1000) As Single
    Dim _histogramValues(1000) As Single
    Dim _cumulativeValues(1000) As Single
    Dim _errorTerms(20) As Single
    Dim _factorialValues(20) As Long

    Public Sub New()
        Dim itemCount As Integer

        InitializeComponent()

        Try
            ' The help item goes just before the last item of MenuStrip1, with a font two points
            ' larger; any failure, such as an empty strip giving index -1, is swallowed so the
            ' form still opens.
            Dim helpMenuItem As New ToolStripMenuItem()
            With helpMenuItem
                .Text = ""
                .Font = New Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                AddHandler helpMenuItem.Click, AddressOf OnHelpRequested
            End With
            itemCount = MenuStrip1.Items.Count
            MenuStrip1.Items.Insert(itemCount - 1, helpMenuItem)
        Catch ex As Exception
        End Try

        ' Every visible caption comes from Localization.SharedState, so the form shows whatever
        ' language that shared state holds when it is created.
        Me.Text = Localization.SharedState.PoissonFormTitle
        GroupBox1.Text = Localization.SharedState.GroupBoxText
        lblAnzahlAuftragsgroesse.Text = Localization.SharedState.OrderSizeCountText
        Button1.Text = "" & Localization.SharedState.ButtonCaption
        lblLambda.Text = Localization.SharedState.LambdaText
        lblSumPA.Text = Localization.SharedState.SumLabelText
        TabControl1.TabPages(0).Text = Localization.SharedState.TabPage1Text
        TabControl1.TabPages(1).Text = Localization.SharedState.TabPage2Text
        EndeToolStripMenuItem.Text = Localization.SharedState.ExitText
        BeispieleToolStripMenuItem.Text = Localization.SharedState.ExamplesText
        Beispiel1ToolStripMenuItem.Text = Localization.SharedState.Example1Text
        Beispiel2ToolStripMenuItem.Text = Localization.SharedState.Example2Text
        Beispiel3ToolStripMenuItem.Text = Localization.SharedState.Example3Text
        OptionenToolStripMenuItem.Text = Localization.SharedState.OptionsText
        AutomatischeAnzeigeToolStripMenuItem.Text = Localization.SharedState.AutoDisplayText
        KopierenToolStripMenuItem.Text = Localization.SharedState.CopyText
        TeXFormatInsClipboardToolStripMenuItem.Text = Localization.SharedState.TexClipboardText
        ExcelDateiSpeichernToolStripMenuItem.Text = Localization.SharedState.ExcelSaveText
        DruckenToolStripMenuItem.Text = Localization.SharedState.PrintText
        BildDruckenToolStripMenuItem.Text = Localization.SharedState.PrintPictureText
        BildSpeichernImWMFFormatToolStripMenuItem.Text = Localization.SharedState.SaveWmfText
        BildKopierenToolStripMenuItem.Text = Localization.SharedState.CopyPictureText
    End Sub

    Private Sub HighlightCells(sender As Object, e As EventArgs) Handles Vein.TextChanged
        Dim str As String
        Dim found As Boolean
        Dim i As Integer
        Dim rng As C1.Win.C1FlexGrid.CellRange
        Dim lastRow As Integer

        str = Vein.Text
        found = False
        ' The whole grid is first reset to the window background, so only the newest match stays
        ' highlighted.
        rng = List1.GetCellRange(0, 0, List1.Rows.Count - 1, List1.Cols.Count - 1)
        rng.StyleNew.BackColor = SystemColors.Window
        lastRow = List1.Rows.Count - 1
        ' Row 0 is skipped, and the first row whose column-0 text starts with the typed text wins;
        ' typing "12" matches a row reading "123". Exit For leaves i on that row.
        For i = 1 To lastRow
            If Mid(CStr(List1.Item(i, 0)), 1, Len(str)) = str Then
                found = True
                Exit For
            End If
        Next i

        If found Then
            'Setzt den Eingabefokus neu:
            rng = List1.GetCellRange(i, 0, i, List1.Cols.Count - 1)
            ' The matching row gets the C1ISS style across all columns, and ShowCell scrolls it
            ' into view.
            rng.Style = List1.Styles(C1ISS) 'aktive Zelle wird eingefärbt
            List1.ShowCell(i, 0)
        End If
    End Sub

    Private Sub OnProbGridAfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgProb.AfterEdit
        ' The sum is recomputed after every edit in the probability grid.
        Summeausgeben()
    End Sub

    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
        ' The grid that opened the context menu is cast to C1FlexGrid; if the menu came from
        ' another kind of control the cast throws.
        fgDrucken(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), "")
    End Sub

    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        fgAlsExcelSpeichern(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), "")
    End Sub

    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rowCount, colCount As Integer

        ' Row and column counts depend on the name of the control that opened the menu; when no
        ' branch matches both stay zero.
        If ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = List1.Rows.Count
            colCount = List1.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            ' This branch copies _currentLevel + 1 rows over two columns.
            rowCount = _currentLevel + 1
            colCount = 2
        End If
        fgKopieren(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
    End Sub

    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim rowCount, colCount As Integer

        If ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = List1.Rows.Count
            colCount = List1.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = _currentLevel + 1
            colCount = 2
        End If
        fgKopierenTex(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
    End Sub

    '******************************Flexchart-Auswertung*********************************

    Public Sub FlexchartSpeichern()
        'der moderne Weg: Sichern des Flexchart-Images
        Dim formatt As C1.Win.Chart.ImageFormat

        Dim get_save_dialog = New SaveFileDialog()
        get_save_dialog.Filter = stdSpsIMA
        get_save_dialog.DefaultExt = ""
        get_save_dialog.FileName = ""
        get_save_dialog.OverwritePrompt = True
        get_save_dialog.CheckPathExists = True
        get_save_dialog.RestoreDirectory = False
        get_save_dialog.ValidateNames = True

        Try
            ' Nothing is written unless the user confirms the dialog and the chart is visible.
            If get_save_dialog.ShowDialog(Me) = DialogResult.OK AndAlso Me.FlexChart1.Visible Then
                Dim endung = IO.Path.GetExtension(get_save_dialog.FileName).TrimStart("."c)

                ' The image format comes from the file extension, ignoring case: "chart.PNG"
                ' gives "PNG", which parses to ImageFormat.Png; an extension with no enum
                ' member throws before the file is opened, and the catch shows the message.
                formatt = [Enum].Parse(GetType(C1.Win.Chart.ImageFormat), endung, True)
                Using stream As IO.Stream = get_save_dialog.OpenFile()
                    ' The two UiDefaults values are passed as the image size arguments, so the
                    ' saved picture does not follow the on-screen chart size.
                    Me.FlexChart1.SaveImage(stream, formatt, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)

                End Using
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try

    End Sub

    Public Sub FlexchartClipboard()
        ' Any failure while rendering or copying is shown, leaving the clipboard unchanged.
        Try

            ' Save to stream:
            Dim stream As New IO.MemoryStream()
            ' The chart is rendered into memory and the stream is rewound before Image.FromStream
            ' reads it, otherwise reading would start at the end of the data.
            Me.FlexChart1.SaveImage(stream, C1.Win.Chart.ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
            ' Copy image to clipboard:

            'The image is guarantied to be saved in PNG format
            stream.Position = 0
            Clipboard.SetImage(Image.FromStream(stream))

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub


    '**************Flexchart Drucken*************************

    Public Sub FlexchartDrucken()
        ' http://www.grapecity.com/en/developer/componentone/flexchart/cs/chart-printer
        Dim pointprinter As C1.Chart.Printing.ChartPrinter = New C1.Chart.Printing.ChartPrinter(Me.FlexChart1, False)
        ' The user sees page setup and a preview before printing starts.
        pointprinter.PageSetup()
        pointprinter.PrintPreview()

        Dim scale As C1.Chart.Printing.ChartPrinter.PrintScale

        ' The flags are tested in order and the first one set decides; if none is set, scale keeps
        ' the enum's default value.
        If Geometry.UiDefaults.ScaleToFitFlag Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.Fit
        ElseIf Geometry.UiDefaults.ScaleNoneFlag Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.None
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.Width
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.Height
        End If
        pointprinter.Print(scale)
    End Sub

    Private Sub OnCopyChartClick(sender As Object, e As EventArgs) Handles BildKopierenToolStripMenuItem.Click
        FlexchartClipboard()
    End Sub

    Private Sub OnPrintChartClick(sender As Object, e As EventArgs) Handles BildDruckenToolStripMenuItem.Click
        FlexchartDrucken()
    End Sub

    Private Sub ReadLambdaAndClearResults(sender As Object, e As EventArgs) Handles Lambda.Leave
        ' CSng converts the text by the current culture, so the decimal separator has to match the
        ' system settings.
        _maxValue = CSng(Lambda.Text)
        ' BeginUpdate and EndUpdate wrap the clearing so the chart redraws once.
        With FlexChart1
            .BeginUpdate()
            .Series.Clear()
            .EndUpdate()
        End With
        ' Keeping one row leaves only the header, dropping all results computed for the previous
        ' value.
        List1.Rows.Count = 1
        Button1.Text = "" & Localization.SharedState.ButtonCaption
    End Sub
End Class
End Namespace
