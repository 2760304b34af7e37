' Sets up the simulation form's captions and menus at construction, then lets the user save, copy
' or print the FlexChart image. The constructor first tries to insert an extra Help menu entry,
' then fills every label, group, tab and menu caption from Localization.SharedState, often
' followed by a suffix from GetLocalizedResource. The three export methods are reached through
' menu click handlers, and each one catches its own exceptions. Saving and copying both pass the
' same two Geometry.UiDefaults values to SaveImage, so a saved file and a copied image come out
' alike.
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart
Imports C1.Win.C1FlexGrid.Util

Namespace PMT
Partial Public Class SSSimul
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' VB array bounds are upper bounds, so each of these arrays has 51 elements (0 to 50), the
    ''' ShortValues arrays have 11 and the MediumValues arrays have 31.
    ''' </summary>
    Dim IntTableA(50) As Integer
    Dim IntTableB(50) As Integer

    Dim SampleBuffer(50) As Single
    Dim ShortValuesA(10) As Single
    Dim ShortValuesB(10) As Single
    Dim ShortValuesC(10) As Single
    Dim ShortValuesD(10) As Single
    Dim ShortValuesE(10) As Single
    Dim ShortValuesF(10) As Single

    Dim MediumValuesA(30) As Single
    Dim MediumValuesB(30) As Single
    Dim MediumValuesC(30) As Single

    Dim ScaleFactor As Single = 1.0F

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Dim ItemCount As Integer

        ' Any failure while adding the Help entry is swallowed, so the caption setup below still
        ' runs.
        Try
            Dim HelpMenuItem As New ToolStripMenuItem
            With HelpMenuItem
                .Text = GetLocalizedResource(2650)
                ' The new Font keeps the menu font's name, style and unit and adds 2 to its size
                ' in that unit.
                .Font = New Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                AddHandler .Click, AddressOf OnHelpClick
            End With
            ItemCount = MenuBar.Items.Count
            ' Inserting at Count - 1 places Help just before the last existing item. With an empty
            ' MenuBar the index is -1, Insert throws, and the form simply has no Help entry.
            MenuBar.Items.Insert(ItemCount - 1, HelpMenuItem)
        Catch ex As Exception
        End Try

        ' From here on nothing is inside a Try, so a missing control or resource makes the
        ' constructor itself fail.
        Me.Text = Localization.SharedState.FormTitle

        DemandMenuItem.Text = Localization.SharedState.DemandMenuText
        OptionsMenuItem.Text = Localization.SharedState.OptionsMenuText
        ExitMenuItem.Text = Localization.SharedState.ExitMenuText
        NormalDistributionMenuItem.Text = Localization.SharedState.NormalDistributionText
        DiscreteDistributionMenuItem.Text = Localization.SharedState.DiscreteDistributionText
        GammaDistributionMenuItem.Text = Localization.SharedState.GammaDistributionText
        ExternalFileMenuItem.Text = Localization.SharedState.ExternalFileText
        GraphMenuItem.Text = Localization.SharedState.GraphMenuText

        FirstButton.Text = GetLocalizedResource(5418) & ResourceKeys.CellText.StartText

        EvonDLabel.Text = Localization.SharedState.DemandText & GetLocalizedResource(2656)
        SigmaDLabel.Text = Localization.SharedState.SigmaDText & GetLocalizedResource(2656)
        WbzCountLabel.Text = Localization.SharedState.WbzCountText & GetLocalizedResource(2656)
        DemandCountLabel.Text = Localization.SharedState.DemandCountText & GetLocalizedResource(2656)
        OrderLevelLabel.Text = Localization.SharedState.OrderLevelText & GetLocalizedResource(287502)
        OrderPointLabel.Text = Localization.SharedState.OrderPointText & GetLocalizedResource(285942)
        DelayLabel.Text = Localization.SharedState.DelayText & GetLocalizedResource(2656)
        AutomaticCheckBox.Text = Localization.SharedState.AutomaticText

        DemandLabelR.Text = Localization.SharedState.DemandText & GetLocalizedResource(2656)
        ArrivalLabelR.Text = Localization.SharedState.ArrivalText & GetLocalizedResource(2656)
        StockLabelR.Text = Localization.SharedState.StockText & GetLocalizedResource(2656)
        BacklogLabelR.Text = Localization.SharedState.BacklogText & GetLocalizedResource(2656)
        OrderedLabelR.Text = Localization.SharedState.OrderedText & GetLocalizedResource(2656)
        AvailableLabelR.Text = Localization.SharedState.AvailableText & GetLocalizedResource(2656)

        DemandLabelR2.Text = Localization.SharedState.DemandText & GetLocalizedResource(2656)
        ShortageLabelR2.Text = Localization.SharedState.ShortageText & GetLocalizedResource(2656)
        BetaLabelR2.Text = GetLocalizedResource(285962) & Localization.SharedState.ServiceLevelText & GetLocalizedResource(2656)
        AperiodicLabelR2.Text = GetLocalizedResource(285970) & Localization.SharedState.ServiceLevelText & GetLocalizedResource(2656)
        AlphaZykLabelR2.Text = GetLocalizedResource(285988) & Localization.SharedState.ServiceLevelText & GetLocalizedResource(2656)
        NetStockLabelR2.Text = Localization.SharedState.NetStockText & GetLocalizedResource(2656)

        InputGroup.Text = Localization.SharedState.InputGroupText
        ParameterGroup.Text = Localization.SharedState.ParameterGroupText
        DemandGroup.Text = Localization.SharedState.DemandGroupText
        RestockGroup.Text = Localization.SharedState.RestockGroupText
        SummaryGroup.Text = Localization.SharedState.SummaryGroupText

        ' Indexes 0 and 1 require MainTabs to hold at least two pages; with fewer this throws out
        ' of New.
        MainTabs.TabPages(0).Text = Localization.SharedState.InputTabText
        MainTabs.TabPages(1).Text = Localization.SharedState.ResultTabText

        PdSumLabel.Text = Localization.SharedState.PdSumText
        PlSumLabel.Text = Localization.SharedState.PlSumText

        PrintImageMenuItem.Text = Localization.SharedState.PrintImageText
        SaveImageMenuItem.Text = Localization.SharedState.SaveImageText
        CopyImageMenuItem.Text = Localization.SharedState.CopyImageText

    End Sub

    ''' <summary>
    ''' Shown is raised once, after the form is first displayed. The label is redrawn then, and any
    ''' error is ignored.
    ''' </summary>
    Private Sub OnFormShown(sender As Object, e As EventArgs) Handles MyBase.Shown

        Try

            EvonDLabel.Refresh()

        Catch ex As Exception

        End Try
    End Sub

    Public Sub FlexchartSpeichern()

        Dim SD_Speichern As SaveFileDialog
        Dim imgfmt As ImageFormat

        SD_Speichern = New SaveFileDialog
        SD_Speichern.Filter = GetLocalizedResource(2558)
        SD_Speichern.DefaultExt = GetLocalizedResource(2622)
        SD_Speichern.FileName = GetLocalizedResource(2632)
        SD_Speichern.OverwritePrompt = True
        SD_Speichern.CheckPathExists = True
        ' With RestoreDirectory False, the process's current directory can stay on the folder the
        ' user chose.
        SD_Speichern.RestoreDirectory = False
        SD_Speichern.ValidateNames = True

        Try
            ' Nothing is written when the dialog is cancelled or the chart is hidden.
            If SD_Speichern.ShowDialog(Me) = DialogResult.OK AndAlso Me.SSMessungDruck_Flexchart.Visible Then

                Dim extension As String = System.IO.Path.GetExtension(SD_Speichern.FileName).TrimStart("."c)
                ' Parses the extension case-insensitively as an ImageFormat member, so
                ' "chart.png" gives "png" and then ImageFormat.Png. An extension that names no
                ' member throws before the file is opened, and the Catch shows the message.
                imgfmt = CType([Enum].Parse(GetType(ImageFormat), extension, True), ImageFormat)
                ' OpenFile creates or truncates the chosen file, because OverwritePrompt has
                ' already asked about overwriting. Using closes the stream even if SaveImage
                ' throws.
                Using Stream As System.IO.Stream = SD_Speichern.OpenFile()
                    Me.SSMessungDruck_Flexchart.SaveImage(Stream, imgfmt, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
                End Using

            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try

    End Sub

    Public Sub FlexchartClipboard()

        Try
            Dim ms As New System.IO.MemoryStream()
            Me.SSMessungDruck_Flexchart.SaveImage(ms, ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
            ' SaveImage leaves the position at the end of the stream. Image.FromStream reads from
            ' the current position, so without this rewind it would find no image data.
            ms.Position = 0
            System.Windows.Forms.Clipboard.SetImage(System.Drawing.Image.FromStream(ms))
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try

    End Sub

    Public Sub FlexchartDrucken()

        ' The ChartPrinter is bound to the same chart that FlexchartSpeichern and
        ' FlexchartClipboard export.
        Dim prt As C1.Chart.Printing.ChartPrinter = New C1.Chart.Printing.ChartPrinter(Me.SSMessungDruck_Flexchart, False)

        ' The page setup dialog runs first and the printer dialog second, before any scale is
        ' chosen.
        prt.PageSetup()

        prt.PrintSetup()

        Dim ps As C1.Chart.Printing.ChartPrinter.PrintScale

        ' Select Case True takes the first flag in this order that is True. If ScaleToFitFlag and
        ' ScaleToWidthFlag are both True, DataDependent wins. If none is True, ps keeps the enum's
        ' default value.
        Select Case True

            Case Geometry.UiDefaults.ScaleToFitFlag
                ps = C1.Chart.Printing.ChartPrinter.PrintScale.DataDependent
            Case Geometry.UiDefaults.ScaleNoneFlag
                ps = C1.Chart.Printing.ChartPrinter.PrintScale.DefinedType
            Case Geometry.UiDefaults.ScaleToWidthFlag
                ps = C1.Chart.Printing.ChartPrinter.PrintScale.LegendFitsInPage
            Case Geometry.UiDefaults.ScaleToHeightFlag
                ps = C1.Chart.Printing.ChartPrinter.PrintScale.LegendPlusMaxAxesFitInPage

        End Select

        ' The chart is printed with this scale after the page and printer setup dialogs have run.
        prt.Print(ps)

    End Sub

    ''' <summary>
    ''' Each of these menu handlers only forwards to the matching public method, so the same export
    ''' can be started from code as well as from the menu.
    ''' </summary>
    Private Sub OnFlexchartSaveClick(sender As Object, e As EventArgs) Handles BildSpeichernToolStripMenuItem.Click

        FlexchartSpeichern()

    End Sub

    Private Sub OnFlexchartClipboardClick(sender As Object, e As EventArgs) Handles BildKopierenToolStripMenuItem.Click

        FlexchartClipboard()

    End Sub

    Private Sub OnFlexchartPrintClick(sender As Object, e As EventArgs) Handles BildDruckenToolStripMenuItem.Click

        FlexchartDrucken()

    End Sub

End Class
End Namespace
