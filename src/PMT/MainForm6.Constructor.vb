' Defines the construction part of a partial main form for a scheduling view with grids, a flow
' diagram and a Gantt chart. The constructor first builds the controls, then wires handlers, then
' inserts an extra menu entry and finally assigns all visible captions from shared localization
' state. The remaining class-level fields hold per-column and per-item numeric buffers and a
' palette that other parts of the partial class read and write. A small startup handler and a help
' handler complete the file; the help entry created in the constructor routes its click to the
' help handler.
Namespace PMT
Partial Public Class MainForm6
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NetzplanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FrühestmöglichToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpätestzulässigToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeidesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents list2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ergeb As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents glsys As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents AddFlow1 As Lassalle.Flow.AddFlow
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents afSVGToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowSpeichernImWMFFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddflowKnotenVergrößern As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowKnotenVerkleinern As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowKnotenGroesse As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents PomGantt1 As POMGantt
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblAnzahlArbeitsgaenge As System.Windows.Forms.Label
    Friend WithEvents NPbox As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip4 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents GanttChartSpeichernToolStripMenuItemSVG As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GanttChartSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GanttChartkopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GanttChartdruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ZeichenVergrößernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Starts False on every new form and is only changed outside this file.
    ''' </summary>
    Dim SaveRequested As Boolean = False
    ''' <summary>
    ''' VB arrays are declared by upper bound, so each of these Single buffers has 21 slots, indexed
    ''' 0 to 20.
    ''' </summary>
    Dim ColumnStarts(20), BottomLeftValues(20), LateStart(20), BottomRightValues(20), TotalFloat(20), FreeFloat(20) As Single
    ''' <summary>
    ''' Finish and _columnSpans also have 21 slots, while _colorPalette has 31 (0 to 30), matching
    ''' the size of the buffers on the next line.
    ''' </summary>
    Dim Finish(20) As Single, _columnSpans(20) As Integer, _colorPalette(30) As Color
    Dim _dayCounts(30) As Long, _weightValues(30) As Single
    ''' <summary>
    ''' Starts at 1, so a spacing factor applied to it leaves sizes unchanged until it is modified.
    ''' </summary>
    Dim _lineSpacing As Single = 1

    ''' <summary>
    ''' The order of calls matters: controls must exist before handlers are attached and before any
    ''' Text property is assigned, otherwise these members would still be Nothing.
    ''' </summary>
    Public Sub New()
        Dim itemCount As Integer

        InitializeComponent()
        ' Runs only after InitializeComponent, so the controls it works with are already created.
        WireEvents()

        ' Any failure while adding the extra menu entry is swallowed, so the form still opens,
        ' just without that entry.
        Try
            Dim helpItem As New ToolStripMenuItem
            With helpItem
                .Text = ""
                ' Copies name, style and unit from the default font and raises only the size by 2
                ' in that unit, e.g. 9 becomes 11.
                .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                ' The click is routed to OnHelpRequested below, which forwards to HilfeAufrufen.
                AddHandler .Click, AddressOf OnHelpRequested
            End With
            itemCount = MenuStrip1.Items.Count
            ' Inserting at Count - 1 places the entry just before the current last item, e.g. with
            ' 4 items it goes to index 3 and the old last item moves to index 4. With an empty
            ' strip the index is -1, Insert throws, and the Catch above absorbs it.
            MenuStrip1.Items.Insert(itemCount - 1, helpItem)
        Catch ex As Exception
        End Try

        ' Reads a fixed slot of a shared title table for the form caption.
        Me.Text = Geometry.UiDefaults.TitleTexts(49)
        ' Concatenating with "" turns a Nothing string into an empty caption instead of leaving
        ' Nothing in Text; the same pattern recurs below.
        Button1.Text = "" & Localization.SharedState.CalculateText
        OptionenToolStripMenuItem.Text = Localization.SharedState.OptionsText
        FrühestmöglichToolStripMenuItem.Text = Localization.SharedState.EarliestText
        SpätestzulässigToolStripMenuItem.Text = Localization.SharedState.LatestText
        BeidesToolStripMenuItem.Text = Localization.SharedState.BothText
        DateiToolStripMenuItem.Text = Localization.SharedState.FileText
        ÖffnenToolStripMenuItem.Text = Localization.SharedState.FileFilter
        SpeichernToolStripMenuItem.Text = Localization.SharedState.XmlFilter
        NetzplanToolStripMenuItem.Text = Localization.SharedState.NetworkPlanText
        EndeToolStripMenuItem.Text = Localization.SharedState.ExitText
        KopierenToolStripMenuItem.Text = Localization.SharedState.CopyText
        TeXFormatInsClipboardToolStripMenuItem.Text = Localization.SharedState.TexClipboardText
        ExcelDateiSpeichernToolStripMenuItem.Text = Localization.SharedState.ExcelSaveText
        DruckenToolStripMenuItem.Text = Localization.SharedState.PrintText
        ' This item and the next receive the same base caption.
        afSVGToolStripMenuItem1.Text = Localization.SharedState.DiagramSaveText & ""
        AddflowSpeichernImWMFFormatToolStripMenuItem.Text = Localization.SharedState.DiagramSaveText & ""
        AddflowKopierenToolStripMenuItem.Text = Localization.SharedState.DiagramCopyText
        AddflowDruckenToolStripMenuItem.Text = Localization.SharedState.DiagramPrintText
        GanttChartSpeichernToolStripMenuItemSVG.Text = Localization.SharedState.GanttSaveText & ""
        GanttChartSpeichernToolStripMenuItem.Text = Localization.SharedState.GanttSaveText & ""
        GanttChartkopierenToolStripMenuItem.Text = Localization.SharedState.GanttCopyText
        GanttChartdruckenToolStripMenuItem.Text = Localization.SharedState.GanttPrintText
        ZeichenVerkleinernToolStripMenuItem.Text = Localization.SharedState.ZoomOutText
        ZeichenVergrößernToolStripMenuItem.Text = Localization.SharedState.ZoomInText
        AddflowKnotenVergrößern.Text = Localization.SharedState.NodeEnlargeText
        AddflowKnotenVerkleinern.Text = Localization.SharedState.NodeShrinkText
        lblAnzahlArbeitsgaenge.Text = Localization.SharedState.TaskCountText & ""
        TabPage1.Text = Localization.SharedState.NetworkPlanText
        TabPage2.Text = Localization.SharedState.GanttText
        ' Called last, after all captions have been set, with the form itself as argument.
        GetFormTitle(Me)
    End Sub

    ''' <summary>
    ''' Any exception from moving the selection is ignored, so startup is never interrupted by it.
    ''' </summary>
    Private Sub OnStartup(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            lblAnzahlArbeitsgaenge.Select()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Has the standard event-handler signature so it can be attached with AddHandler in the
    ''' constructor; the sender and event data are not used.
    ''' </summary>
    Private Overloads Sub OnHelpRequested(ByVal sender As Object, ByVal e As System.EventArgs)
        HilfeAufrufen()
    End Sub
End Class
End Namespace
