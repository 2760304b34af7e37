' Sets up the Gantt form. The constructor runs designer initialisation and WireEvents, adds a
' larger-font help entry to the menu strip, fills the menu, button, label and tab captions from
' SharedState, and then ranks activities with colour index 1. Fixed-size arrays with indices 0 to
' 20 or 0 to 30 hold the class's working values per slot. Keyboard shortcuts scale the AddFlow1
' diagram's zoom. The shown and help handlers give focus to the operation-count label and open the
' help.
Imports Geometry
Imports Localization

Namespace PMT
Partial Public Class GanttForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NetzplanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BerechnungenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VollstToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private _exportDone As Boolean = False
    Private _selectedIndex As Integer = 0
    Dim _isActive As Boolean = True
    ''' <summary>
    ''' A VB array bound of 20 gives 21 elements, so these per-item arrays accept indices 0 through
    ''' 20.
    ''' </summary>
    Private _deviations(20) As Single
    Private _earliestStartBackup(20) As Single
    Private _values(20) As Single
    Private SumValues(20) As Single
    Private Weights(20) As Single
    Private Scores(20) As Single
    Private _earliestFinishes(20) As Single
    Private _latestFinishes(20) As Single
    Private _predecessorCounts(20) As Integer
    Private Levels(20) As Integer
    Private RawValues(20) As Single
    Private FillRatios(20) As Single
    ''' <summary>
    ''' The first dimension has indices 0 and 1. The second dimension's upper bound comes from
    ''' UiDefaults.DefaultTimeout when the field is initialised.
    ''' </summary>
    Private _distanceMatrix(1, UiDefaults.DefaultTimeout) As Single
    Private _colorIndex As Integer
    Private _criticalPath(20) As Integer
    Private _durationTicks(20) As Long
    ''' <summary>
    ''' A 31 by 31 grid, indices 0 to 30 in both directions, matching the 31-slot arrays that
    ''' follow.
    ''' </summary>
    Private _gridValues(30, 30) As Single
    Private _colors(30) As Color
    Private _timestamps(30) As Long
    Private _loadFactors(30) As Single
    Private _highlightColor As Color = Color.LightBlue

    ''' <summary>
    ''' Both arguments are passed as Nothing, so this refresh relies on ResizeGridColumns not
    ''' reading its sender or event args.
    ''' </summary>
    Private Sub HandleRefreshClick(sender As Object, e As EventArgs)
        ResizeGridColumns(Nothing, Nothing)
    End Sub

    Private Sub HandleNoOp(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' KeyData includes modifier flags, so only the bare keys match here. For example, Shift+A or
    ''' Ctrl+A falls through every case.
    ''' </summary>
    Private Sub HandleShortcutKeyDown(sender As Object, e As KeyEventArgs)
        Select Case e.KeyData
            Case Keys.A
                With AddFlow1
                    ' Each press multiplies the zoom by 1.1, so starting from 1 two presses give
                    ' 1.21. Key B divides by the same factor, so A followed by B restores the
                    ' previous zoom apart from floating-point rounding. Focus returns keyboard
                    ' input to the diagram.
                    .Zoom = .Zoom * 1.1
                    .Refresh()
                    .AutoScroll = True
                    .Focus()
                End With
            Case Keys.B
                With AddFlow1
                    .Zoom = .Zoom / 1.1
                    .Refresh()
                    .AutoScroll = True
                    .Focus()
                End With
            Case Keys.L
                With AddFlow1
                    ' Resets to 1 whatever the current zoom is, and leaves AutoScroll as the zoom
                    ' keys last set it.
                    .Zoom = 1
                    .Refresh()
                    .Focus()
                End With
        End Select
    End Sub

    Public Sub New()


        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Runs right after InitializeComponent, so the designer-created controls exist before any
        ' handlers are attached.
        WireEvents()

        Dim i As Integer
        Try
            Dim HelpMenu As New ToolStripMenuItem
            With HelpMenu
                .Text = "Hilfe"
                ' Keeps the default menu font's name, style and unit and only enlarges it by two
                ' units.
                .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler HelpMenu.Click, AddressOf HandleHelp
            End With
            i = MenuStrip1.Items.Count
            ' Inserts before the last existing item. With 5 items, i is 5 and the help entry lands
            ' at index 4, ahead of the former last item. With an empty strip the index would be
            ' -1, and the resulting exception is absorbed by the empty Catch.
            MenuStrip1.Items.Insert(i - 1, HelpMenu)
        Catch ex As Exception
        End Try


        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        Me.Text = SharedState.FormTitle
        OptionenToolStripMenuItem.Text = SharedState.OptionsMenuText
        SchrittweiseToolStripMenuItem.Text = SharedState.StepwiseMenuText
        DateiToolStripMenuItem.Text = SharedState.FileMenuText
        ÖffnenToolStripMenuItem.Text = SharedState.FileFilter
        SpeichernToolStripMenuItem.Text = SharedState.XmlFilter
        NetzplanToolStripMenuItem.Text = SharedState.NetworkPlanText
        PythonModelToolStripMenuItem.Text = SharedState.PythonModelText
        OptimierungToolStripMenuItem.Text = SharedState.OptimizationText
        AmplLocalFileCreateToolStripMenuItem.Text = SharedState.AmplLocalFileText
        AmplNewFileCreateToolStripMenuItem.Text = SharedState.AmplNewFileText
        OnlineOptimizeToolStripMenuItem.Text = SharedState.OnlineOptimizeText
        OplFileCreateToolStripMenuItem.Text = SharedState.OplFileText
        GamsFileCreateToolStripMenuItem.Text = SharedState.GamsFileText
        GamsResultReadToolStripMenuItem.Text = SharedState.GamsResultText
        EndeToolStripMenuItem.Text = SharedState.ExitText
        BerechnungenToolStripMenuItem.Text = SharedState.CalculationsText
        CopyToolStripMenuItem.Text = SharedState.CopyText
        TeXFormatClipboardToolStripMenuItem.Text = SharedState.TeXClipboardText
        ExcelSaveToolStripMenuItem.Text = SharedState.ExcelSaveText
        PrintToolStripMenuItem.Text = SharedState.PrintText
        ' The two network-diagram save entries share one base text and differ only by the appended
        ' resource, 26748 or 39158. The Gantt chart save entries reuse the same two resources, so
        ' both save menus stay parallel.
        AfSvgToolStripMenuItem.Text = SharedState.NetworkDiagramSaveText & GetResourceObject(26748)
        AddflowSaveImageToolStripMenuItem.Text = SharedState.NetworkDiagramSaveText & GetResourceObject(39158)
        AddflowCopyToolStripMenuItem.Text = SharedState.NetworkDiagramCopyText
        AddflowPrintToolStripMenuItem.Text = SharedState.NetworkDiagramPrintText
        GanttChartCopyToolStripMenuItem.Text = SharedState.GanttChartCopyText
        GanttChartSaveToolStripMenuItem.Text = SharedState.GanttChartSaveText & GetResourceObject(39158)
        GanttChartSaveSvgToolStripMenuItem.Text = SharedState.GanttChartSaveText & GetResourceObject(26748)
        ZoomOutToolStripMenuItem.Text = SharedState.ZoomOutText
        ZoomInToolStripMenuItem.Text = SharedState.ZoomInText
        ' The same resource prefix, 5418, goes in front of both button captions.
        Button1.Text = GetResourceObject(5418) & SharedState.Button1Text
        NextButton.Text = GetResourceObject(5418) & SharedState.NextButtonText
        OperationCountLabel.Text = SharedState.OperationCountText & GetResourceObject(2656)
        TabPage1.Text = SharedState.FirstTabText
        TabPage2.Text = SharedState.NetworkPlanText
        TabPage3.Text = SharedState.ThirdTabText
        KuerzesteOperationszeitToolStripMenuItem.Text = SharedState.ShortestOperationTimeText
        LaengsteOperationszeitToolStripMenuItem.Text = SharedState.LongestOperationTimeText
        AnzahlDirekterNachfolgerToolStripMenuItem.Text = SharedState.DirectSuccessorCountText
        TotalBufferTimeToolStripMenuItem.Text = SharedState.TotalBufferTimeText
        CapacityDemandToolStripMenuItem.Text = SharedState.CapacityDemandText
        PositionValueToolStripMenuItem.Text = SharedState.PositionValueText
        TotalSuccessorCountToolStripMenuItem.Text = SharedState.TotalSuccessorCountText
        VollstToolStripMenuItem.Text = SharedState.CompleteText
        PrioritaetsregelnToolStripMenuItem.Text = SharedState.PriorityRulesText

        ' Storing the index first keeps _colorIndex equal to the value RankActivities receives.
        ' The ranking runs only after every caption has been assigned.
        _colorIndex = 1
        RankActivities(_colorIndex)

    End Sub

    ''' <summary>
    ''' Moves focus to the label when the form appears. Any exception is ignored so that showing the
    ''' form is not interrupted.
    ''' </summary>
    Private Sub OnFormShown(sender As Object, e As EventArgs)
        Try
            OperationCountLabel.Select()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Forwards the help menu click to HilfeAufrufen without using the sender or event args.
    ''' </summary>
    Private Sub HandleHelp(sender As Object, e As EventArgs)
        HilfeAufrufen()
    End Sub

End Class
End Namespace
