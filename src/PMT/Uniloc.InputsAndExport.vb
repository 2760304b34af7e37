' Handles the form's column inputs and its export commands. The LLK leave handler settles
' _columnCount, and that value decides which of the ten columns of TableLayoutPanel1 are shown. It
' also decides which textboxes TextLostFocus copies into _gridValues before it rebuilds through
' BuildLayout(0). The context-menu handlers pass the C1FlexGrid the menu was opened on to print,
' file-save, TeX-copy or plain-copy helpers. The af* methods save, copy or print the AddFlow1
' diagram.
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow

Namespace PMT
Partial Public Class Uniloc
    Inherits Form

    Private Sub RefreshControlStates(sender As Object, e As EventArgs) Handles LLK.Leave
        Dim ctl As Control
        ' A count that is not a number, or is zero or less, falls back to 3, and the 3 is written
        ' back into llk.
        _columnCount = If(IsNumeric(llk.Text), CInt(llk.Text), 0)
        If _columnCount <= 0 Then
            _columnCount = 3
            llk.Text = CStr(3)
        End If
        ' After the fallback above, this branch and its resource message cannot be reached.
        If _columnCount <= 0 Then
            SetIndexedValue(llk, 1, GetResourceObject(304684))
            Exit Sub
        End If
        ' A count above 10 leaves here, before Button1 is enabled and before any column's
        ' visibility changes. For example, "12" exits here and "4" goes on.
        If _columnCount > 10 Then
            SetIndexedItemValue(llk, 10, GetResourceObject(304684))
            Exit Sub
        End If
        Button1.Enabled = True
        llk.Enabled = True

        ' Each column has three cells, at rows 0 to 2. Only empty cells get defaults, so typed
        ' values survive a recount. Rows 0 and 1 get col*10 in a resource format, so column 3 gets
        ' 30. Row 2 gets a resource text.
        For col = 1 To _columnCount
            ctl = TableLayoutPanel1.GetControlFromPosition(col, 0)
            If ctl.Text = "" Then ctl.Text = Format(col * 10, GetResourceObject(2254))
            ctl.Visible = True
            ctl = TableLayoutPanel1.GetControlFromPosition(col, 1)
            If ctl.Text = "" Then ctl.Text = Format(col * 10, GetResourceObject(2254))
            ctl.Visible = True
            ctl = TableLayoutPanel1.GetControlFromPosition(col, 2)
            If ctl.Text = "" Then ctl.Text = GetResourceObject(28086)
            ctl.Visible = True
        Next col

        ' Hides the columns past the count. With a count of 4, columns 5 to 10 are hidden. With a
        ' count of 10, this loop does not run.
        For col = _columnCount + 1 To 10
            TableLayoutPanel1.GetControlFromPosition(col, 0).Visible = False
            TableLayoutPanel1.GetControlFromPosition(col, 1).Visible = False
            TableLayoutPanel1.GetControlFromPosition(col, 2).Visible = False
        Next col
    End Sub

    ''' <summary>
    ''' KeyPress filter that clears any earlier error first. It accepts digits and control keys. It
    ''' also accepts the Geometry.UiDefaults.DefaultValue character, but only when a late-bound
    ''' lookup on sender returns -1. That lookup uses member names from resources and passes the
    ''' character as its argument.
    ''' </summary>
    Public Sub Numein(sender As Object, e As KeyPressEventArgs)
        ErrorProvider1.SetError(CType(sender, Control), "")
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And CallByName(CallByName(sender, CStr(GetResourceObject(2510)), CallType.Get), CStr(GetResourceObject(2522)), CallType.Get, Geometry.UiDefaults.DefaultValue) = -1)) Then
            ' A rejected key sets the error text, and Handled = True keeps the character out of
            ' the control.
            ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Text that is not numeric leaves the stored value as it was. TextBoxN feeds _gridValues(N, 1)
    ''' and TextBox(N+10) feeds _gridValues(N, 2). Columns 1 to 3 are always read, and columns 4 to
    ''' 10 only up to _columnCount. After the copy, BuildLayout(0) is called.
    ''' </summary>
    Public Sub TextLostFocus(sender As Object, e As EventArgs)
        If IsNumeric(xpk.Text) Then _baseline(1) = CSng(xpk.Text)
        If IsNumeric(ypk.Text) Then _baseline(2) = CSng(ypk.Text)
        If IsNumeric(TextBox1.Text) Then _gridValues(1, 1) = CSng(TextBox1.Text)
        If IsNumeric(TextBox11.Text) Then _gridValues(1, 2) = CSng(TextBox11.Text)
        If IsNumeric(TextBox2.Text) Then _gridValues(2, 1) = CSng(TextBox2.Text)
        If IsNumeric(TextBox12.Text) Then _gridValues(2, 2) = CSng(TextBox12.Text)
        If IsNumeric(TextBox3.Text) Then _gridValues(3, 1) = CSng(TextBox3.Text)
        If IsNumeric(TextBox13.Text) Then _gridValues(3, 2) = CSng(TextBox13.Text)
        If _columnCount >= 4 Then
            If IsNumeric(TextBox4.Text) Then _gridValues(4, 1) = CSng(TextBox4.Text)
            If IsNumeric(TextBox14.Text) Then _gridValues(4, 2) = CSng(TextBox14.Text)
        End If
        If _columnCount >= 5 Then
            If IsNumeric(TextBox5.Text) Then _gridValues(5, 1) = CSng(TextBox5.Text)
            If IsNumeric(TextBox15.Text) Then _gridValues(5, 2) = CSng(TextBox15.Text)
        End If
        If _columnCount >= 6 Then
            If IsNumeric(TextBox6.Text) Then _gridValues(6, 1) = CSng(TextBox6.Text)
            If IsNumeric(TextBox16.Text) Then _gridValues(6, 2) = CSng(TextBox16.Text)
        End If
        If _columnCount >= 7 Then
            If IsNumeric(TextBox7.Text) Then _gridValues(7, 1) = CSng(TextBox7.Text)
            If IsNumeric(TextBox17.Text) Then _gridValues(7, 2) = CSng(TextBox17.Text)
        End If
        If _columnCount >= 8 Then
            If IsNumeric(TextBox8.Text) Then _gridValues(8, 1) = CSng(TextBox8.Text)
            If IsNumeric(TextBox18.Text) Then _gridValues(8, 2) = CSng(TextBox18.Text)
        End If
        If _columnCount >= 9 Then
            If IsNumeric(TextBox9.Text) Then _gridValues(9, 1) = CSng(TextBox9.Text)
            If IsNumeric(TextBox19.Text) Then _gridValues(9, 2) = CSng(TextBox19.Text)
        End If
        If _columnCount >= 10 Then
            If IsNumeric(TextBox10.Text) Then _gridValues(10, 1) = CSng(TextBox10.Text)
            If IsNumeric(TextBox20.Text) Then _gridValues(10, 2) = CSng(TextBox20.Text)
        End If
        BuildLayout(0)
    End Sub

    Private Sub HandleChartMouseDown(sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click

        Me.Close()
    End Sub

    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click

        ' The grid comes from the control the context menu was opened on, and it is printed under
        ' a fixed title.
        PrintGrid(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "Änderungsvergleich")

    End Sub

    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click

        ' Saves the same source grid under the same fixed title.
        SaveGridToFile(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "Änderungsvergleich")

    End Sub

    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer
        ' Copies only when the menu's source control has the name stored in resource 31264. The
        ' row and column counts are always taken from List1.
        If ContextMenuStrip1.SourceControl.Name = GetResourceObject(31264) Then
            rowCount = List1.Rows.Count
            colCount = List1.Cols.Count
            CopyGridAsTex(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)
        End If
    End Sub

    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer
        If ContextMenuStrip1.SourceControl.Name = GetResourceObject(31264) Then
            rowCount = List1.Rows.Count
            colCount = List1.Cols.Count
            CopyGrid(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)
        End If
    End Sub

    Public Sub afChartSpeichern()
        afsaveImageAs()
    End Sub

    Public Sub afChartClipboard()
        Dim mf As Imaging.Metafile
        ' Every item is made selectable and selected before the metafile export. Afterwards every
        ' item is left unselected and unselectable, whatever its state was before.
        For Each itm As Item In AddFlow1.Items
            SetItemSelectable(itm, True)
            SetItemSelected(itm, True)
        Next
        mf = CType(ExportFlowMetafile(AddFlow1, True, True, False), Imaging.Metafile)
        PutMetafileOnClipboard(Me.Handle, mf)

        For Each itm As Item In AddFlow1.Items
            SetItemSelected(itm, False)
            SetItemSelectable(itm, False)
        Next
    End Sub

    Public Sub afChartDrucken()
        ' The printer object is set to fit the page, and the page-setup dialog is shown before
        ' printing. AddFlow1 is invalidated afterwards so the diagram repaints.
        Dim PrafixBuchungscharts As New Lassalle.PrnFlow.PrnFlow
        SetPrnFlowFitToPage(PrafixBuchungscharts, True)
        ShowPageSetup(PrafixBuchungscharts)
        PrintFlow(PrafixBuchungscharts, AddFlow1)

        AddFlow1.Invalidate()
    End Sub

    ''' <summary>
    ''' Width comes from Geometry.UiDefaults.LevelCount and height from SlotCount. If reading either
    ''' one throws, Size.Empty is returned.
    ''' </summary>
    Public Function getSize() As Size
        Dim Puffer As Size = Size.Empty
        Try
            Puffer.Width = Geometry.UiDefaults.LevelCount
            Puffer.Height = Geometry.UiDefaults.SlotCount
        Catch ex As Exception
            Puffer = Size.Empty
        End Try
        Return Puffer
    End Function

End Class
End Namespace
