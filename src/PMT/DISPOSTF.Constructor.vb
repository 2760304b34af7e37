' A Windows Forms window that keeps index-0-to-30 arrays and two flags as form state. Its
' constructor first runs the designer setup and JoinDesignerNames, then adds an enlarged help
' entry to MenuStrip1 and overwrites the designer captions with SharedState texts.
' InteraktivCheckBox keeps _isCalculated2 in step with its check mark. SelectFirstPanelLabel moves
' focus to the first label found two container levels down.
Imports Localization

Namespace PMT
Partial Public Class DISPOSTF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Upper bound 30 gives 31 elements, indices 0 through 30, and nothing here resizes them.
    ''' </summary>
    Dim _demandQuantities(30) As Integer
    Dim _columnFlags(30) As Integer

    Dim _cellValues(30, 30) As Long
    Dim _rowTotals(30) As Long
    Dim _columnTotals(30) As Long

    ''' <summary>
    ''' These tables have 31 rows (0 to 30) and 32 columns (0 to 31), one more column than rows.
    ''' </summary>
    Dim _minimumCostTable(30, 31) As Long
    Dim _detailGrid(30, 31) As Long
    Dim _auxGrid(30, 31) As Long
    Dim _periodCostTable(30, 31) As Long
    Dim CostMatrix(30, 31) As Long
    Dim _amountMatrix(30, 31) As Long
    Dim _dynamicCostTable(30, 31) As Long
    Dim _backwardCostTable(30, 31) As Long

    Dim _cumulativeDemand(30) As Long
    Dim _initialRates(30) As Single
    Dim _baseRates(30) As Single
    Dim Weights(30) As Single
    Dim Scales(30) As Single
    Dim Marks(30) As Integer
    Dim _balanceValues(30) As Single
    Dim _accountIds(30) As Integer
    Dim _bonuses(30) As Single
    Dim _cumulativeDemands(30) As Integer
    Dim _periodCosts(30) As Long
    Dim _resultCache(30) As Object
    ''' <summary>
    ''' Both flags start False on each new form.
    ''' </summary>
    Dim _isCalculated As Boolean = False
    Dim _isCalculated2 As Boolean = False

    Public Sub New()
        InitializeComponent()
        JoinDesignerNames()

        ' Any exception while building or inserting the help item is swallowed, so the caption
        ' setup below still runs.
        Try
            Dim helpItem As New System.Windows.Forms.ToolStripMenuItem
            With helpItem
                .Text = ""
                ' The font keeps its name, style and unit but grows by two, so a 9-point menu font
                ' becomes 11 points.
                .Font = New System.Drawing.Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler .Click, AddressOf HilfeAufrufen
            End With
            ' Inserting at Count - 1 puts the help item just before the current last item. With 4
            ' items it lands at index 3 and the old last item moves to index 4. An empty strip
            ' gives index -1, which throws and is caught below.
            Dim itemCount As Integer = MenuStrip1.Items.Count
            MenuStrip1.Items.Insert(itemCount - 1, helpItem)
        Catch ex As Exception
        End Try

        ' The captions are set after InitializeComponent, so they replace the designer texts. The
        ' TabPages indexes need at least two pages in TabControl2 and three in TabControl1. These
        ' lines are outside the Try, so a missing page fails the constructor.
        Me.Text = SharedState.FormTitle
        EndeToolStripMenuItem.Text = SharedState.ExitText
        BeispieleToolStripMenuItem.Text = SharedState.ExamplesText
        Beispiel1ToolStripMenuItem.Text = SharedState.Example1Text
        Beispiel2ToolStripMenuItem.Text = SharedState.Example2Text
        Beispiel3ToolStripMenuItem.Text = SharedState.Example3Text
        DateiToolStripMenuItem.Text = SharedState.FileMenuText
        ÖffnenToolStripMenuItem.Text = SharedState.FileFilter
        SpeichernToolStripMenuItem.Text = SharedState.XmlFilter
        GozintographToolStripMenuItem.Text = SharedState.GozintographText
        LosgrößenToolStripMenuItem.Text = SharedState.LotSizesText
        SilverMealVerfahrenToolStripMenuItem.Text = "" & SharedState.SilverMealText
        WagnerWhitinVerfahrenToolStripMenuItem.Text = "" & SharedState.WagnerWhitinText
        FesteReichweiteToolStripMenuItem.Text = SharedState.FixedRangeText
        FesteLosgrößeToolStripMenuItem.Text = SharedState.FixedLotSizeText
        PeriodCountLabel.Text = SharedState.PeriodCountText
        TabControl2.TabPages(0).Text = SharedState.GozintographText
        TabControl2.TabPages(1).Text = SharedState.DetailTabTitle
        TabControl1.TabPages(0).Text = SharedState.MainTabTitle
        TabControl1.TabPages(1).Text = SharedState.TabTitlePrefix & "" & SharedState.Tab1Title & ""
        TabControl1.TabPages(2).Text = SharedState.TabTitlePrefix & "" & SharedState.Tab2Title & ""
        CopyToolStripMenuItem.Text = SharedState.CopyText
        TeXFormatClipboardToolStripMenuItem.Text = SharedState.TeXClipboardText
        ExcelSaveToolStripMenuItem.Text = SharedState.ExcelSaveText
        PrintToolStripMenuItem.Text = SharedState.PrintText
        BildPrintToolStripMenuItem.Text = SharedState.PrintImageText
        BildSaveToolStripMenuItem.Text = SharedState.SaveImageText
        BildCopyToolStripMenuItem.Text = SharedState.CopyImageText
        AddFlowSvgToolStripMenuItem.Text = SharedState.SaveImageText & ""
        AddFlowSaveToolStripMenuItem.Text = SharedState.SaveImageText & ""
        AddFlowPrintToolStripMenuItem.Text = SharedState.PrintImageText
        ' This item is hidden on every construction, whatever the designer set.
        ExtraToolStripMenuItem.Visible = False
        ActionButton.Text = "" & SharedState.ActionButtonText
    End Sub

    ''' <summary>
    ''' The flag copies the check state on every change, so it is True exactly while the box is
    ''' checked.
    ''' </summary>
    Private Sub OnInteraktivCheckBoxCheckedChanged(sender As Object, e As EventArgs) Handles InteraktivCheckBox.CheckedChanged
        If InteraktivCheckBox.Checked Then
            _isCalculated2 = True
        Else
            _isCalculated2 = False
        End If
    End Sub

    ''' <summary>
    ''' Only three levels are searched: top-level C1Sizer controls, their direct TableLayoutPanel
    ''' children, and those panels' direct Label children. The first label in Controls order gets
    ''' focus and the search stops. If there is no match nothing happens, and errors are swallowed.
    ''' </summary>
    Private Sub SelectFirstPanelLabel(sender As Object, e As EventArgs)
        Try
            For Each outerControl As System.Windows.Forms.Control In Me.Controls
                If TypeOf outerControl Is C1.Win.C1Sizer.C1Sizer Then
                    For Each innerControl As System.Windows.Forms.Control In outerControl.Controls
                        If TypeOf innerControl Is System.Windows.Forms.TableLayoutPanel Then
                            For Each cellControl As System.Windows.Forms.Control In innerControl.Controls
                                If TypeOf cellControl Is System.Windows.Forms.Label Then
                                    cellControl.Select()
                                    Return
                                End If
                            Next
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace
