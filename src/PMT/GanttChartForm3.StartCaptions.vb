' Sets up the captions of a Gantt chart window with a list tab and a chart tab, and adds an online
' help entry to its menu bar. The constructor first has the designer build the controls, then
' inserts the help item, then sets every caption from the shared localization state. The arrays
' and flags declared here belong to the whole partial class, and this part only sets their
' starting sizes and values. The refresh button's handler here only moves the selection to the
' order count label.
Namespace PMT
Partial Public Class GanttChartForm3
    Inherits System.Windows.Forms.Form

    Private _isDirty As Boolean = False

    ''' <summary>
    ''' VB array bounds are inclusive upper bounds, so Single(21, 2) gives 22 rows of 3 columns,
    ''' indexes 0 to 21 and 0 to 2.
    ''' </summary>
    Private _dataValues As Single(,) = New Single(21, 2) {}

    Private _coefficients As Single(,) = New Single(21, 2) {}

    ''' <summary>
    ''' Like the other one-dimensional arrays sized 21, this holds 22 entries, indexed 0 to 21.
    ''' </summary>
    Private _startOffsets As Single() = New Single(21) {}

    Private _durations As Single() = New Single(21) {}

    Private _detailCoefficients As Single() = New Single(21) {}

    Private _approximation As Single() = New Single(21) {}

    Private _indices As Integer() = New Integer(21) {}

    Private _isExporting As Boolean = False

    ''' <summary>
    ''' Starts at 2 rather than 0.
    ''' </summary>
    Private _selectedRow As Integer = 2

    ''' <summary>
    ''' Bound 42 gives 43 entries, twice the 22-entry arrays minus one.
    ''' </summary>
    Private _rowHeights As Double() = New Double(42) {}

    Private _columnWidths As Double() = New Double(42) {}

    Private _cellPadding As Single = 1.0F

    Private _dayIndexes As Integer() = New Integer(42) {}

    Private WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Public WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Public WithEvents glsys As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents TabControl1 As System.Windows.Forms.TabControl
    Public WithEvents TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents list1 As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents PomGantt1 As POMGantt
    Public WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents lblAnzahlAuftrage As System.Windows.Forms.Label
    Public WithEvents NAUF As System.Windows.Forms.TextBox
    Public WithEvents Button1 As System.Windows.Forms.Button
    Public WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Public WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ContextMenuStrip4 As System.Windows.Forms.ContextMenuStrip
    Public WithEvents GanttChartSpeichernToolStripMenuItemSVG As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents GanttChartSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents GanttChartkopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents GanttChartdruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents ZeichenVergrößernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ZeichenVerkleinernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem


    ''' <summary>
    ''' InitializeComponent must run first, because every control and menu item touched below is
    ''' created there.
    ''' </summary>
    Sub New()


        ' Dieser Aufruf wird von Windows Form Designer benötigt.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Try
            Dim menuItem As New ToolStripMenuItem
            With menuItem
                .Text = "Online Hilfe"
                ' Copies the item's default font with the same name, style and unit but a size 2
                ' larger, so the help entry stands out.
                .Font = New System.Drawing.Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler menuItem.Click, AddressOf HilfeAufrufen
            End With
            Dim i As Integer = MenuStrip1.Items.Count
            ' Inserting at Count - 1 puts the help item just before the last existing item; with 5
            ' items it lands at index 4 and the old last item moves to index 5. With an empty
            ' strip, Insert(-1) throws, the empty Catch swallows it and no help item appears.
            MenuStrip1.Items.Insert(i - 1, menuItem)

        Catch ex As Exception
        End Try

        ' The captions are set outside the Try, so a failure while adding the help item does not
        ' leave them unset.
        Me.Text = Localization.SharedState.GanttFormTitle
        EndeToolStripMenuItem.Text = Localization.SharedState.MenuExit
        BeispieleToolStripMenuItem.Text = Localization.SharedState.MenuExamples
        Beispiel1ToolStripMenuItem.Text = Localization.SharedState.MenuExample1
        Beispiel2ToolStripMenuItem.Text = Localization.SharedState.MenuExample2
        Beispiel3ToolStripMenuItem.Text = Localization.SharedState.MenuExample3
        ' Concatenating with an empty string turns a Nothing value into an empty caption instead
        ' of Nothing.
        Beispiel4ToolStripMenuItem.Text = Localization.SharedState.MenuExample4 & ""
        lblAnzahlAuftrage.Text = Localization.SharedState.OrderCount & ""
        Button1.Text = "" & Localization.SharedState.RefreshButton
        TabPage1.Text = Localization.SharedState.TabList
        TabPage2.Text = Localization.SharedState.TabGanttChart
        KopierenToolStripMenuItem.Text = Localization.SharedState.MenuCopy
        TeXFormatInsClipboardToolStripMenuItem.Text = Localization.SharedState.MenuCopyTeX
        ExcelDateiSpeichernToolStripMenuItem.Text = Localization.SharedState.MenuSaveExcel
        DruckenToolStripMenuItem.Text = Localization.SharedState.MenuPrint
        GanttChartSpeichernToolStripMenuItem.Text = Localization.SharedState.MenuSaveGanttChart & ""
        ' The SVG save item and the plain save item get the same caption.
        GanttChartSpeichernToolStripMenuItemSVG.Text = Localization.SharedState.MenuSaveGanttChart & ""
        GanttChartkopierenToolStripMenuItem.Text = Localization.SharedState.MenuCopyGanttChart
        GanttChartdruckenToolStripMenuItem.Text = Localization.SharedState.MenuPrintGanttChart
        ZeichenVerkleinernToolStripMenuItem.Text = Localization.SharedState.MenuZoomOut
        ZeichenVergrößernToolStripMenuItem.Text = Localization.SharedState.MenuZoomIn

    End Sub


    Private Sub HandleRefreshClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' Any exception from Select is swallowed, so a click never raises an error from this
            ' handler.
            lblAnzahlAuftrage.Select()
        Catch ex As Exception
        End Try

    End Sub
End Class
End Namespace
