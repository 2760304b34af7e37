' Builds the inventory-simulation form and wires its menu and grid commands. The constructor
' creates the designer controls, adds an extra menu entry that opens help, and reads every caption
' once from SharedState. The two wait-time menu handlers switch the UiDefaults.ShowWaitTimes and
' RefreshWaitTimes flags, and unchecking also empties the FgWarten grid. The context-menu handlers
' send the grid the menu was opened on to the Excel-save, print or copy routines.
Imports C1.Win
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Localization
Imports System.Management

Namespace PMT
Partial Public Class sqsimul
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Array sizes are VB upper bounds, so New Single(6) holds seven elements, indices 0 to 6, and
    ''' the histogram arrays hold 10001 entries each.
    ''' </summary>
    Private ZoneWeights As Single() = New Single(6) {}
    Private ZoneOffsets As Single() = New Single(6) {}
    Private BaseOffset As Single = 0.0F
    Private SlotCounts As Int32() = New Int32(50) {}
    Private SlotIndexes As Int32() = New Int32(50) {}
    Private SlotValues As Single() = New Single(50) {}
    Private PeakLevels As Single() = New Single(30) {}
    Private TrendLevels As Single() = New Single(30) {}
    Private RecoveryLevels As Single() = New Single(30) {}
    Private StepWeights As Single() = New Single(10) {}
    Private StepDelays As Single() = New Single(10) {}
    Private StepRates As Single() = New Single(10) {}
    Private LoadLevels As Single() = New Single(30) {}
    Private DemandLevels As Single() = New Single(30) {}
    Private SupplyLevels As Single() = New Single(30) {}
    ''' <summary>
    ''' Starts at 1, not 0.
    ''' </summary>
    Private RunIndex As Integer = 1
    Private RecordList As List(Of UiDefaults.ArrivalTimes) = New List(Of UiDefaults.ArrivalTimes)
    Private Cursor As Integer = 0
    Private HistogramCounts As Int32() = New Int32(10000) {}
    Private HistogramValues As Single() = New Single(10000) {}
    Private HistogramWeights As Single() = New Single(10000) {}
    Private BucketWeights As Single() = New Single(10) {}
    Private SampleValues As Single() = New Single(100) {}
    Private SampleCounts As Int32() = New Int32(100) {}
    Private SimulationStep As Integer = 0

    ''' <summary>
    ''' Captions are read from SharedState only here, so later changes to SharedState do not reach
    ''' an open form.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Any failure while adding the help entry is swallowed, so the form still opens without
        ' it.
        Try
            Dim item As New ToolStripMenuItem
            With item
                .Text = ""
                ' Keeps the menu font's name, style and unit and makes it two points larger.
                .Font = New Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                AddHandler item.Click, AddressOf OnHelpClick
            End With
            Dim itemCount As Integer = MenuStrip1.Items.Count
            ' Inserts before the last existing menu item. With an empty strip the index is -1,
            ' Insert throws, and the catch below ignores it.
            MenuStrip1.Items.Insert(itemCount - 1, item)
        Catch ex As Exception
        End Try
        ' Every caption from here on comes from the same shared text source, so the labels, menus,
        ' group boxes and tabs stay in one language.
        Me.Text = SharedState.FormTitle
        NachfrageToolStripMenuItem.Text = SharedState.DemandMenuText
        OptionenToolStripMenuItem.Text = SharedState.OptionsMenuText
        EndeToolStripMenuItem.Text = SharedState.ExitMenuText
        NormalDistributionMenuItem.Text = SharedState.NormalDistributionText
        DiskreteDistributionMenuItem.Text = SharedState.DiscreteDistributionText
        GammaDistributionMenuItem.Text = SharedState.GammaDistributionText
        ExternalFileMenuItem.Text = SharedState.ExternalFileText
        WaitTimeDistributionMenuItem.Text = SharedState.WaitTimeDistributionText
        WaitTimePerUnitMenuItem.Text = SharedState.WaitTimePerUnitText
        GraphMenuItem.Text = SharedState.GraphText
        FirstButton.Text = "" & SharedState.StartText
        EvonDLabel.Text = SharedState.DemandText & ""
        SigmaDLabel.Text = SharedState.SigmaDText & ""
        WbzCountLabel.Text = SharedState.WbzCountText & ""
        DemandCountLabel.Text = SharedState.DemandCountText & ""
        OrderQuantityLabel.Text = SharedState.OrderQuantityText & ""
        ReorderPointLabel.Text = SharedState.ReorderPointText & ""
        OrderCycleLabel.Text = SharedState.OrderCycleText & ""
        DelayLabel.Text = SharedState.DelayText & ""
        AutomaticCheckBox.Text = SharedState.AutomaticText
        DemandLabel.Text = SharedState.DemandText & ""
        ArrivalLabel.Text = SharedState.ArrivalText & ""
        PhysicalLabel.Text = SharedState.PhysicalStockText & ""
        ShortageLabel.Text = SharedState.ShortageText & ""
        OrderedLabel.Text = SharedState.OrderedText & ""
        AvailableLabel.Text = SharedState.AvailableText & ""
        DemandLabelTwo.Text = SharedState.DemandText & ""
        ShortageQuantityLabel.Text = SharedState.ShortageQuantityText & ""
        BetaLabel.Text = "" & SharedState.ParameterText & ""
        AperLabel.Text = "" & SharedState.ParameterText & ""
        AzykLabel.Text = "" & SharedState.ParameterText & ""
        NetStockLabel.Text = SharedState.NetStockText & ""
        GroupBox1.Text = SharedState.Group1Text
        GroupBox2.Text = SharedState.Group2Text
        GroupBox3.Text = SharedState.Group3Text
        GroupBox4.Text = SharedState.Group4Text
        GroupBox5.Text = SharedState.Group5Text
        ' Assumes TabControl1 has at least two pages; indexing a missing page would throw, and
        ' this part is outside the try block.
        TabControl1.TabPages(0).Text = SharedState.Tab1Text
        TabControl1.TabPages(1).Text = SharedState.Tab2Text
        SumPDLabel.Text = SharedState.SumPDText
        SumPLLabel.Text = SharedState.SumPLText
        PrintImageMenuItem.Text = SharedState.PrintImageText
        SaveImageMenuItem.Text = SharedState.SaveImageText
        CopyImageMenuItem.Text = SharedState.CopyImageText
    End Sub

    ''' <summary>
    ''' Runs whenever the checked state changes. Unchecking turns the display flag off and clears
    ''' only the grid's cell contents, so its rows, columns and formatting stay.
    ''' </summary>
    Private Sub OnWaitTimeMenuCheckedChanged(sender As Object, e As EventArgs) Handles WartezeitverteilungToolStripMenuItem.CheckedChanged
        If WaitTimeDistributionMenuItem.Checked Then
            UiDefaults.ShowWaitTimes = True
        Else
            UiDefaults.ShowWaitTimes = False
            FgWarten.Clear(ClearFlags.Content)
        End If
    End Sub

    ''' <summary>
    ''' Checking sets both the show and refresh flags. Unchecking clears only the refresh flag and
    ''' leaves ShowWaitTimes to the CheckedChanged handler.
    ''' </summary>
    Private Sub OnWaitTimeMenuClick(sender As Object, e As EventArgs) Handles WartezeitverteilungToolStripMenuItem.Click
        If WaitTimeDistributionMenuItem.Checked Then
            UiDefaults.ShowWaitTimes = True
            UiDefaults.RefreshWaitTimes = True
        Else
            UiDefaults.RefreshWaitTimes = False
        End If
    End Sub

    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ' SourceControl is the control the context menu was opened on, cast to a grid, so one menu
        ' serves any grid it is attached to.
        SaveGridAsExcel(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
        PrintGrid(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer
        If ContextMenuStrip1.SourceControl.Name = "" Then
            ' The copy extent is taken from FgWarten's row and column counts, while the grid
            ' passed is the menu's source control.
            rowCount = FgWarten.Rows.Count
            colCount = FgWarten.Cols.Count
            CopyGrid(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)
        End If
    End Sub
End Class
End Namespace
