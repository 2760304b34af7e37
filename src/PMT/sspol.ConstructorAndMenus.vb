' Sets up the form's menu and captions, checks typed input, computes a square-root order quantity
' and sends context-menu actions to the shared grid routines. The checkbox handler and the
' result-input leave handler share _floatSetting4, the stored demand, and either one may overwrite
' it. Copy, TeX copy, print and Excel save all act on the grid that opened ContextMenuStrip1, read
' from its SourceControl. Resizing the form or moving the sizer splitter stretches the first
' column of both grids to their client width.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Localization

Namespace PMT
Partial Public Class sspol
    Inherits System.Windows.Forms.Form


    Public Sub New()
        InitializeComponent()

        ' The help item is inserted before the last existing menu item, so with three items it
        ' lands at index 2. On an empty strip, Insert(-1) throws and the empty Catch skips the
        ' entry without stopping construction.
        Try
            Dim helpItem As New ToolStripMenuItem
            With helpItem
                .Text = ResolveObjectByIndex(2650)
                ' Keeps the font's name, style and unit and adds 2 to its size, in that unit.
                .Font = New Font(CStr(.Font.Name), .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler helpItem.Click, AddressOf ShowHelp
            End With
            Dim itemCount As Integer = MenuStrip1.Items.Count
            MenuStrip1.Items.Insert(itemCount - 1, helpItem)
        Catch ex As Exception
        End Try

        ' Captions are set after the Try, so a failure while adding the help item still leaves
        ' every label filled.
        Me.Text = SharedState.FormTitle
        EndeMenuItem.Text = SharedState.ExitText
        lblEvonD.Text = SharedState.EvonDLabel & ResolveObjectByIndex(2656)
        lblSigma.Text = SharedState.SigmaLabel & ResolveObjectByIndex(2656)
        lblLeadtime.Text = SharedState.LeadTimeLabel & ResolveObjectByIndex(2656)
        lblHoldingcost.Text = SharedState.HoldingCostLabel & ResolveObjectByIndex(2656)
        lblSetupcost.Text = SharedState.SetupCostLabel & ResolveObjectByIndex(2656)
        lblServicelevel.Text = ResolveObjectByIndex(279630) & SharedState.ServiceLevelLabel & ResolveObjectByIndex(2656)
        chkDiffSs.Text = SharedState.DiffSsText & ResolveObjectByIndex(2656)
        Button1.Text = ResolveObjectByIndex(5418) & SharedState.Button1Text
        KopierenMenuItem.Text = SharedState.CopyText
        TeXFormatMenuItem.Text = SharedState.TeXFormatText
        ExcelSaveMenuItem.Text = SharedState.ExcelSaveText
        DruckenMenuItem.Text = SharedState.PrintText
    End Sub

    Sub Numein(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ErrorProvider1.SetError(CType(sender, Control), "")
        ' Or and And do not short-circuit, so the late-bound CallByName runs on every key, digits
        ' included. UiDefaults.DefaultValue passes only when that call returns -1. A rejected key
        ' is marked Handled, so the control never receives it.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = UiDefaults.DefaultValue And CallByName(CallByName(sender, ResolveObjectByIndex(2510), CallType.Get), ResolveObjectByIndex(2522), CallType.Method, UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(CType(sender, Control), SharedState.OkOnly2)
            e.Handled = True
        End If

    End Sub

    Private Sub OnDiffSsCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDiffSs.CheckedChanged
        Dim holdingCost, setupCost As Single

        If chkDiffSs.Checked Then
            QeinInput.Visible = True
            ' All three inputs must be positive numbers before calculating. This also keeps the
            ' holding cost away from zero in the division.
            If IsNumeric(HoldingInput.Text) AndAlso IsNumeric(SetupInput.Text) AndAlso IsNumeric(ResultInput.Text) AndAlso (HoldingInput.Text > 0 And SetupInput.Text > 0 And ResultInput.Text > 0) Then
                holdingCost = CSng(HoldingInput.Text)
                setupCost = CSng(SetupInput.Text)
                ' Keeps the demand in the field that OnResultInputLeave also writes.
                _floatSetting4 = CSng(ResultInput.Text)
                ' Example: demand 1000, setup 50 and holding 4 give Sqrt(2*1000*50/4) =
                ' Sqrt(25000) ≈ 158.11, shown through the resolved format string.
                QeinInput.Text = Format(Math.Sqrt(2 * _floatSetting4 * setupCost / holdingCost), ResolveObjectByIndex(5492))
            Else
                QeinInput.Text = ResolveObjectByIndex(286944)
            End If
            QeinInput.Focus()
            Button1.Text = ResolveObjectByIndex(672)
            ' Cuts ServiceLevelGrid to a single row each time the box is checked.
            ServiceLevelGrid.Rows.Count = 1
            HoldingInput.Enabled = False
            SetupInput.Enabled = False
        Else
            ' Unchecking hides QeinInput but keeps its text, and it unlocks the two cost boxes.
            QeinInput.Visible = False
            HoldingInput.Enabled = True
            SetupInput.Enabled = True
        End If
    End Sub

    Private Sub SyncGridColumnWidths(sender As System.Object, e As System.EventArgs) Handles MyBase.Resize
        With ServiceLevelGrid
            ' Sizes only column 0, so it fills the visible width whatever the other columns hold.
            .Cols(0).Width = .ClientSize.Width
        End With
        With ResultGrid
            .Cols(0).Width = .ClientSize.Width
        End With
    End Sub

    Private Sub OnGridSizerChanged(sender As Object, e As C1.Win.C1Sizer.C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
        ' The resize handler ignores its arguments, so Nothing is passed.
        SyncGridColumnWidths(Nothing, Nothing)
    End Sub

    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenMenuItem.Click
        fgDrucken(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), ResolveObjectByIndex(2540))
    End Sub

    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelSaveMenuItem.Click
        fgAlsExcelSpeichern(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), ResolveObjectByIndex(2540))
    End Sub

    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles KopierenMenuItem.Click
        Dim rowCount, colCount As Integer

        ' The source grid is found by matching its control name with resolved strings. If neither
        ' name matches, rowCount and colCount stay 0 and are passed on as zero.
        If ContextMenuStrip1.SourceControl.Name = CStr(ResolveObjectByIndex(20636)) Then
            rowCount = ResultGrid.Rows.Count
            colCount = ResultGrid.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = CStr(ResolveObjectByIndex(31264)) Then
            rowCount = ServiceLevelGrid.Rows.Count
            colCount = ServiceLevelGrid.Cols.Count
        End If
        fgKopieren(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)
    End Sub

    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatMenuItem.Click
        Dim rowCount, colCount As Integer

        If ContextMenuStrip1.SourceControl.Name = CStr(ResolveObjectByIndex(20636)) Then
            rowCount = ResultGrid.Rows.Count
            colCount = ResultGrid.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = CStr(ResolveObjectByIndex(31264)) Then
            rowCount = ServiceLevelGrid.Rows.Count
            colCount = ServiceLevelGrid.Cols.Count
        End If
        fgKopierenTex(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)
    End Sub

    Private Sub OnUpperBoundInputLeave(sender As Object, e As EventArgs) Handles UpperBoundInput.Leave
        ' Val gives 0 for text with no leading number, such as "" or "abc", so focus returns to
        ' the box. Text like "12abc" gives 12 and is accepted.
        If Val(UpperBoundInput.Text) = 0 Then
            UpperBoundInput.SelectAll()
            UpperBoundInput.Focus()
        End If
    End Sub

    Private Sub OnResultInputLeave(sender As Object, e As EventArgs) Handles ResultInput.Leave
        ' A non-positive or non-numeric value, such as an emptied box, leaves the stored demand
        ' unchanged.
        If Not IsNumeric(ResultInput.Text) Then Exit Sub
        ' Zero or negative values only select the text. Unlike the upper-bound box, focus is not
        ' pulled back.
        If CSng(ResultInput.Text) <= 0 Then
            ResultInput.SelectAll()
        Else
            _floatSetting4 = CSng(ResultInput.Text)
        End If
    End Sub

    Private Sub InitializeGridData(sender As Object, e As EventArgs)
        Try
            ' Moves focus to the label, and any exception is swallowed.
            lblEvonD.Select()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ShowHelp(sender As Object, e As EventArgs)
        ' Attached in the constructor to the inserted help menu item.
        HilfeAufrufen()
    End Sub
End Class
End Namespace
