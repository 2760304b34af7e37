' Sets up the form's captions when it is built, and handles the menu and button events defined in
' this part of the class. The constructor first inserts a larger-font help entry into the menu
' strip, then sets every menu, label, tab and button caption from Localization.SharedState, with
' some captions combined with GetLookupItem text. The arrival-times menu item toggles
' LoadSucceeded and keeps its check mark in step with it before refilling the grid.
Namespace PMT
Partial Public Class GanttChartForm

    Inherits System.Windows.Forms.Form
    Private _exportRequested As Boolean = False
#Region "Declarations"
    ''' <summary>
    ''' VB array bounds are inclusive upper limits, so this is 11 by 21 and each (20) array below
    ''' holds 21 elements.
    ''' </summary>
    Dim Values(10, 20) As Single
    Dim _durations(20) As Single
    Dim _machineIds(20) As Integer
    Dim _arrivalTimes(20) As Single
    Dim _breakpoints(20) As Integer
    Dim _orderIndices(20) As Integer
    Dim _priorities(20) As Integer
    Dim _costMatrix(20, 10) As Single
    Dim _capacityMatrix(20, 10) As Single
    ''' <summary>
    ''' Holds the on/off state toggled by the arrival-times menu item, starting off and unchecked.
    ''' </summary>
    Private LoadSucceeded As Boolean = False
    Dim ColumnFactors(20) As Single
#End Region
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent2()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Try
            Dim thisMenuElement As New ToolStripMenuItem
            Dim b As Integer

            With thisMenuElement
                .Text = GetLookupItem(2650)
                ' Copies the current font but makes it 2 larger, measured in the font's own unit.
                .Font = New Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                ' Wired with AddHandler because the item is created at run time, so it cannot use
                ' a Handles clause.
                AddHandler thisMenuElement.Click, AddressOf OnHelpClicked
            End With
            b = MenuStrip1.Items.Count
            ' Inserts before the last existing item. With an empty strip, b - 1 is -1, Insert
            ' throws, and the empty Catch skips the help entry.
            MenuStrip1.Items.Insert(b - 1, thisMenuElement)

        Catch ex As Exception
        End Try

        ' These assignments sit outside the Try, so an exception here stops the constructor.
        Me.Text = Localization.SharedState.FormTitle
        DateiToolStripMenuItem.Text = Localization.SharedState.FileMenuText
        ÖffnenToolStripMenuItem.Text = Localization.SharedState.FileFilter
        SpeichernToolStripMenuItem.Text = Localization.SharedState.XmlFilter
        EndeToolStripMenuItem.Text = Localization.SharedState.ExitMenuText
        BeispieleToolStripMenuItem.Text = Localization.SharedState.ExamplesMenuText
        Beispiel1ToolStripMenuItem.Text = Localization.SharedState.Example1MenuText
        Beispiel2ToolStripMenuItem.Text = Localization.SharedState.Example2MenuText
        Beispiel3ToolStripMenuItem.Text = Localization.SharedState.Example3MenuText
        OptionenToolStripMenuItem.Text = Localization.SharedState.OptionsMenuText
        AnkunftszeitenToolstripMenuItem.Text = Localization.SharedState.ArrivalTimesMenuText
        lblAnzahlAuftrage.Text = Localization.SharedState.OrderCountText & GetLookupItem(2656)
        lblAnzahlMaschinen.Text = Localization.SharedState.MachineCountText & GetLookupItem(2656)
        Button1.Text = GetLookupItem(32438)
        TabPage1.Text = Localization.SharedState.ListTabText
        TabPage2.Text = Localization.SharedState.GanttTabText
        KopierenToolStripMenuItem.Text = Localization.SharedState.CopyMenuText
        TeXFormatInsClipboardToolStripMenuItem.Text = Localization.SharedState.TexClipboardMenuText
        ExcelDateiSpeichernToolStripMenuItem.Text = Localization.SharedState.ExcelSaveMenuText
        DruckenToolStripMenuItem.Text = Localization.SharedState.PrintMenuText
        GanttChartSpeichernToolStripMenuItemSVG.Text = Localization.SharedState.GanttSaveMenuText & GetLookupItem(26748)
        GanttChartSpeichernToolStripMenuItem.Text = Localization.SharedState.GanttSaveMenuText & GetLookupItem(39158)
        GanttChartkopierenToolStripMenuItem.Text = Localization.SharedState.GanttCopyMenuText
        GanttChartdruckenToolStripMenuItem.Text = Localization.SharedState.GanttPrintMenuText
        ZeichenVerkleinernToolStripMenuItem.Text = Localization.SharedState.ZoomOutMenuText
        ZeichenVergrößernToolStripMenuItem.Text = Localization.SharedState.ZoomInMenuText
    End Sub

    ''' <summary>
    ''' Any exception from Select is swallowed.
    ''' </summary>
    Private Sub FocusOrderCountLabel(sender As Object, e As EventArgs) Handles _actionButton.Click
        Try
            lblAnzahlAuftrage.Select()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnArrivalTimesClick(sender As Object, e As EventArgs) Handles _arrivalTimesMenuItem.Click
        ' Flips the flag and the check mark together so the menu always shows the current state.
        If LoadSucceeded Then
            LoadSucceeded = False
            AnkunftszeitenToolstripMenuItem.Checked = False
        Else
            LoadSucceeded = True
            AnkunftszeitenToolstripMenuItem.Checked = True
        End If
        ' Called directly with Nothing for both sender and event arguments.
        FillGridCells(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Attached by the constructor to the help menu item it inserts.
    ''' </summary>
    Private Sub OnHelpClicked(sender As Object, e As EventArgs)
        HilfeAufrufen()
    End Sub
End Class
End Namespace
