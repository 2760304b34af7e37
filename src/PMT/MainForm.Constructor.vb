' Holds the form's numeric arrays, sets up and localizes the menu, label and tab texts at
' construction, and handles the shared grid context menu and the Shown event. The constructor must
' run InitializeComponent2 before anything else, because every later step reads controls it
' creates. The two copy handlers find which of three grids opened ContextMenuStrip1 and pass that
' grid with its row and column counts to SetGridCell or SetGridRange. Once the form is shown,
' focus moves to the first label found inside a table layout within a sizer.
Imports C1.Win.C1Sizer
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Each array is declared by upper bound, so these one-dimensional arrays hold 11 elements,
    ''' indexes 0 through 10.
    ''' </summary>
    Private _highValues(10) As Single
    Private BaseWeights(10) As Single
    Private Rates(10) As Single
    Private _gridPositions(10) As Integer
    Private AdjustedWeights(10) As Single
    Private Feedback(10) As Single
    Private Snapshot(10) As Single
    Private _rateSamples(10) As Single
    Private Ratios(10) As Single
    ''' <summary>
    ''' Upper bounds 10, 50 and 50 give 11 by 51 by 51 elements, 28611 values in all.
    ''' </summary>
    Private WeightCube(10, 50, 50) As Single
    ''' <summary>
    ''' Upper bound 50 gives 51 elements.
    ''' </summary>
    Private History(50) As Double

    Private Sub OnTexCopyClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        ' Both counts start at 0, so if the source control's name matches none of the three names,
        ' SetGridCell receives 0 and 0.
        Dim rowCount, colCount As Integer

        ' ContextMenuStrip1 is shared by the grids; SourceControl tells which one opened it, and
        ' the counts come from the matching list field.
        If Me.ContextMenuStrip1.SourceControl.Name = CreateFromIndex(32502) Then
            rowCount = Me.list1.Rows.Count
            colCount = Me.list1.Cols.Count
        ElseIf Me.ContextMenuStrip1.SourceControl.Name = CreateFromIndex(32454) Then
            rowCount = Me.list2.Rows.Count
            colCount = Me.list2.Cols.Count
        ElseIf Me.ContextMenuStrip1.SourceControl.Name = CreateFromIndex(73826) Then
            rowCount = Me.list3.Rows.Count
            colCount = Me.list3.Cols.Count
        End If

        ' The cast requires SourceControl to be a C1FlexGrid; any other control raises
        ' InvalidCastException here, and this handler does not catch it.
        SetGridCell(CType(Me.ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)
    End Sub

    ''' <summary>
    ''' Uses the same grid lookup as OnTexCopyClick, then calls SetGridRange instead of
    ''' SetGridCell.
    ''' </summary>
    Private Sub OnCopyClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rowCount, colCount As Integer

        If Me.ContextMenuStrip1.SourceControl.Name = CreateFromIndex(32502) Then
            rowCount = Me.list1.Rows.Count
            colCount = Me.list1.Cols.Count
        ElseIf Me.ContextMenuStrip1.SourceControl.Name = CreateFromIndex(32454) Then
            rowCount = Me.list2.Rows.Count
            colCount = Me.list2.Cols.Count
        ElseIf Me.ContextMenuStrip1.SourceControl.Name = CreateFromIndex(73826) Then
            rowCount = Me.list3.Rows.Count
            colCount = Me.list3.Cols.Count
        End If

        SetGridRange(CType(Me.ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)
    End Sub

    Private Sub ResetView(ByVal sender As Object, ByVal e As System.EventArgs) Handles NeuToolStripMenuItem1.Click
        ApplyScenario(0)
    End Sub

    Private Sub OnPaintPanel(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    ''' <summary>
    ''' InitializeComponent2 comes first because the menu, labels and tab pages set below are
    ''' created there and would be Nothing before it runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent2()

        Try
            Dim helpItem As New System.Windows.Forms.ToolStripMenuItem
            With helpItem
                .Text = CreateFromIndex(2650)
                ' Keeps the default font's name, style and unit but makes it 2 units larger.
                .Font = New System.Drawing.Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                AddHandler helpItem.Click, AddressOf HilfeAufrufen
            End With

            Dim index As Integer = Me.MenuStrip1.Items.Count
            ' Inserts before the last item: with 4 items the help entry lands at index 3 and the
            ' former last item moves to index 4. On an empty strip the index is -1, Insert throws,
            ' and the empty Catch leaves the menu without the help entry while construction
            ' continues.
            Me.MenuStrip1.Items.Insert(index - 1, helpItem)
        Catch ex As Exception
        End Try

        ' Captions are read from Localization.SharedState, so the displayed text follows whatever
        ' that shared state holds when the form is built.
        Me.Text = Localization.SharedState.PDGBT3wlirB

        Me.ExitMenuItem.Text = Localization.SharedState.vJKButEenGY
        Me.ExamplesMenuItem.Text = Localization.SharedState.svdBIVwgJ3M
        Me.Example1MenuItem.Text = Localization.SharedState.ri5BIrwcgjK
        Me.Example2MenuItem.Text = Localization.SharedState.WGSBIZcbiuO
        Me.Example3MenuItem.Text = Localization.SharedState.fFtBIjg9yIW
        Me.NewMenuItem.Text = Localization.SharedState.c0PBITsOsas

        ' Each label caption joins a localized text with a suffix from CreateFromIndex.
        Me.StationCountLabel.Text = Localization.SharedState.vrABtzTJ1w2 + CreateFromIndex(2656)
        Me.AverageProcessingTimeLabel.Text = Localization.SharedState.lDDBxGjyOnV + CreateFromIndex(75078)
        Me.ArrivalProbabilityLabel.Text = Localization.SharedState.gOHBxZLuRW5 + CreateFromIndex(75094)
        Me.ParameterLabel.Text = Localization.SharedState.Yy5Bxj6nqP5 + CreateFromIndex(75110)

        Me.TabPage1.Text = Localization.SharedState.NQhBuTJegsL
        Me.TabPage2.Text = Localization.SharedState.WKrBjPgBgEx
        Me.TabPage3.Text = Localization.SharedState.YMgBjJ7bE6r

        Me.CopyMenuItem.Text = Localization.SharedState.YegBjFFWKwt
        Me.TeXClipboardMenuItem.Text = Localization.SharedState.z9gBj3QCGIH
        Me.ExcelSaveMenuItem.Text = Localization.SharedState.if1BjcH7TKu
        Me.PrintMenuItem.Text = Localization.SharedState.XNuBjsM6hXE
        Me.PrintImageMenuItem.Text = Localization.SharedState.EH9BjfS1Dmk
        Me.SaveImageMenuItem.Text = Localization.SharedState.pTqBj1nGIM8
        Me.CopyImageMenuItem.Text = Localization.SharedState.MAbBjWPchBI
    End Sub

    Private Sub OnFormShown(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Searches three levels in collection order (top-level C1Sizer, then TableLayoutPanel, then
    ''' Label), selects the first label found and exits. If none exists nothing is selected, and any
    ''' exception is swallowed.
    ''' </summary>
    Private Sub SelectFirstLayoutLabel(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim p As Control
        Try
            Dim m As Control
            For Each m In Controls
                If TypeOf m Is C1Sizer Then
                    Dim n As Control
                    For Each n In m.Controls
                        If TypeOf n Is TableLayoutPanel Then

                            For Each p In n.Controls
                                If TypeOf p Is Label Then
                                    p.Select()
                                    Exit Sub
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
