' Sets up a Windows form whose constructor adds an enlarged help entry to the main menu and then
' fills every menu, label, button and tab caption from SharedState strings and ResolveIndexedValue
' lookups. Single-precision work arrays and fixed integer indices are declared as fields. Help is
' opened either from the exit-style menu code paths or when the form raises HelpRequested,
' choosing between a help file path and a fallback topic id depending on FlexGridHelpers.IsReady.
Imports Geometry
Imports Helpers
Imports Localization

Namespace PMT
Partial Public Class StochLosHeuristiken
    Inherits Form

    ''' <summary>
    ''' Bound 50 gives 51 slots, indices 0 through 50; the arrays declared with bound 51 have one
    ''' slot more.
    ''' </summary>
    Private BaseValues(50) As Single
    Private MaxStocks(50) As Single
    Private Inventory(50) As Single
    Private _cumulativeSquares(50) As Single
    Private _deviations(50) As Single
    Private PeriodNumbers(51) As Integer
    Private Capacities(50) As Single
    Private Breakpoints(50) As Integer
    Private Costs(50) As Single
    Private _gains(50) As Single
    Private Deltas(50) As Single
    Private CumulativeDemands(50) As Single
    Private Inventory2(50) As Single
    Private Buffer(50) As Single
    Private _costMatrix(51, 51) As Single
    Private Distances(51) As Single
    Private Parents(51) As Integer
    Private TotalCost As Double = 0
    ''' <summary>
    ''' Fixed indices 0 through 10 set here and never reassigned in the shown code.
    ''' </summary>
    Private DataColumn As Integer = 0
    Private LastRow As Integer = 1
    Private SummaryRow As Integer = 2
    Private SummaryColumn As Integer = 3
    Private TitleRow As Integer = 4
    Private FooterRow As Integer = 5
    Private CodeColumn As Integer = 6
    Private DescriptionColumn As Integer = 7
    Private ShareColumn As Integer = 8
    Private NoteRow As Integer = 9
    Private AmountColumn As Integer = 10

    Public Sub New()
        InitializeComponent()
        ' If building or inserting the help item throws, the exception is dropped, so the caption
        ' assignments below still run.
        Try
            Dim helpItem As New ToolStripMenuItem
            With helpItem
                .Text = ResolveIndexedValue(2650)
                ' Keeps the current font's name, style and unit and raises only its size by 2.
                .Font = New Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                AddHandler helpItem.Click, AddressOf OnHelpClicked
            End With
            Dim itemCount As Integer = MenuStrip1.Items.Count
            ' Inserts before the current last item: with 3 items the index is 2, so the help entry
            ' becomes third and the old third item moves to fourth.
            MenuStrip1.Items.Insert(itemCount - 1, helpItem)
        Catch ex As Exception
        End Try
        Me.Text = SharedState.StochLosTitle
        ExitMenuItem.Text = SharedState.ExitText
        ExamplesMenuItem.Text = SharedState.ExamplesText
        Example1MenuItem.Text = SharedState.Example1Text
        Example2MenuItem.Text = SharedState.Example2Text
        Example3MenuItem.Text = SharedState.Example3Text
        Example4MenuItem.Text = SharedState.Example4Text
        FileMenuItem.Text = SharedState.FileText
        OpenMenuItem.Text = SharedState.FileFilter
        SaveMenuItem.Text = SharedState.XmlFilter
        MethodMenuItem.Text = SharedState.MethodText
        lblAnzahlPerioden.Text = SharedState.PeriodCountText & ResolveIndexedValue(2656)
        lblServicegrad.Text = ResolveIndexedValue(285962) & SharedState.ServiceLevelText & ResolveIndexedValue(2656)
        lblCV.Text = SharedState.CvText & ResolveIndexedValue(2656)
        lblRuestkosten.Text = SharedState.SetupCostText & ResolveIndexedValue(285942)
        LagerkostenLabel.Text = SharedState.HoldingCostText & ResolveIndexedValue(290570)
        ReplikationenLabel.Text = SharedState.ReplicationsText & ResolveIndexedValue(2656)
        Button1.Text = ResolveIndexedValue(5418) & SharedState.ButtonCaption
        TabControl1.TabPages(0).Text = SharedState.TabPage1Text
        TabControl1.TabPages(1).Text = SharedState.TabPage2Text
        TabControl1.TabPages(2).Text = SharedState.TabPage3Text
        CopyMenuItem.Text = SharedState.CopyText
        TeXClipboardMenuItem.Text = SharedState.TeXClipboardText
        ExcelSaveMenuItem.Text = SharedState.ExcelSaveText
        PrintMenuItem.Text = SharedState.PrintText
    End Sub

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the help file path directly, without the IsReady check that HandleHelpRequested
    ''' performs.
    ''' </summary>
    Public Sub HilfeAufrufen()
        Dim helpPath As String = CStr(FlexGridHelpers.HelpFilePath & FlexGridHelpers.ColorNames(27120))
        Help.ShowHelp(Me, helpPath)
    End Sub

    Private Sub HandleHelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        If FlexGridHelpers.IsReady Then 'Hilfetext vorhanden, als html
            Dim helpPath As String = CStr(FlexGridHelpers.HelpFilePath & FlexGridHelpers.ColorNames(27120))
            Help.ShowHelp(Me, helpPath)
        Else
            ' Fallback when the help file is not ready: opens a topic by id within
            ' UiDefaults.ContentTopic.
            Help.ShowHelp(Me, UiDefaults.ContentTopic, HelpNavigator.TopicId, ResolveIndexedValue(297640))
        End If
    End Sub
End Class
End Namespace
