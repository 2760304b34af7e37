' Lays out two grids, shows a variable number of station input columns, reads those inputs into
' arrays, filters key presses and routes grid context-menu commands. The station count is shared
' state: `UpdateControlStates` stores it in `_currentIndex` when `NPbox` loses focus, and
' `ReadStationInputs` reads only that many columns. So `UpdateControlStates` must run before
' `ReadStationInputs` for counts above three to be read. The menu handlers act on whichever grid
' opened `ContextMenuStrip1`.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class FMSStat
    Inherits Form

    Private Sub FormatGridColumns(sender As Object, e As EventArgs) Handles MyBase.Resize
        With List1
            ' Each grid's columns get a 30/40/30 split of its client width, e.g. 500 pixels gives
            ' 150, 200 and 150; CInt rounds each share, so the sum can differ from the width by a
            ' pixel.
            .Cols(0).Width = CInt(.ClientSize.Width * 0.3)
            .Cols(1).Width = CInt(.ClientSize.Width * 0.4)
            .Cols(2).Width = CInt(.ClientSize.Width * 0.3)
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter
            .Cols(2).TextAlign = TextAlignEnum.LeftCenter
        End With
        With List2
            .Cols(0).Width = CInt(.ClientSize.Width * 0.3)
            .Cols(1).Width = CInt(.ClientSize.Width * 0.4)
            .Cols(2).Width = CInt(.ClientSize.Width * 0.3)
            List2.Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter
            .Cols(2).TextAlign = TextAlignEnum.LeftCenter
        End With
    End Sub

    Private Sub UpdateControlStates(sender As Object, e As EventArgs) Handles NPbox.LostFocus
        Dim cell As Control
        ' Text that is not a whole number makes CInt throw here.
        _currentIndex = CInt(NPbox.Text)
        ' Counts outside 3 to 10 go to a helper with the nearest bound and the limit message, and
        ' the method returns before touching any control, so `_currentIndex` keeps the
        ' out-of-range value.
        If _currentIndex < 3 Then
            ForwardIndexedValueToHelper(NPbox, 3, Localization.SharedState.LimitMessage)
            Return
        ElseIf _currentIndex > 10 Then
            ForwardIndexedAction(NPbox, 10, Localization.SharedState.LimitMessage)
            Return
        End If

        Button1.Enabled = True
        NPbox.Enabled = True
        ' Grid column `index` holds station `index`; rows 0 to 2 get a default text if blank and
        ' are made visible. For a count of 5, columns 1 to 5 show.
        For index As Integer = 1 To _currentIndex
            cell = TableLayoutPanel2.GetControlFromPosition(index, 0)
            If cell.Text = "" Then
                cell.Text = FormatValueText(1, GetLookupEntry(2254))
            End If
            cell.Visible = True

            cell = TableLayoutPanel2.GetControlFromPosition(index, 1)
            If cell.Text = "" Then
                cell.Text = FormatValueText(1, GetLookupEntry(2254))
            End If
            cell.Visible = True
            ' Row 1 of the last visible station is disabled and always overwritten with lookup
            ' entry 28086, while rows 1 of earlier stations stay editable.
            If index = _currentIndex Then
                cell.Enabled = False
                cell.Text = GetLookupEntry(28086)
            Else
                cell.Enabled = True
            End If

            cell = TableLayoutPanel2.GetControlFromPosition(index, 2)
            If cell.Text = "" Then
                cell.Text = GetLookupEntry(28086)
            End If
            cell.Visible = True
        Next

        ' Columns past the count are hidden; for a count of 10 this loop runs zero times.
        For index As Integer = _currentIndex + 1 To 10
            TableLayoutPanel2.GetControlFromPosition(index, 0).Visible = False
            TableLayoutPanel2.GetControlFromPosition(index, 1).Visible = False
            TableLayoutPanel2.GetControlFromPosition(index, 2).Visible = False
        Next
    End Sub

    ''' <summary>
    ''' Stations 1 to 3 are always read. Stations 4 to 10 are read only when `_currentIndex` reaches
    ''' them, so higher slots keep whatever values they held before. Arrays are used from index 1.
    ''' </summary>
    Public Sub ReadStationInputs()
        _arrivalRates(1) = CSng(TextBox1.Text)
        _columnRatios(1) = CSng(TextBox11.Text)
        ' Going through CSng accepts decimal text, which CInt then rounds to even, so "2.5" gives
        ' 2.
        _bucketHits(1) = CInt(CSng(TextBox21.Text))
        _arrivalRates(2) = CSng(TextBox2.Text)
        _columnRatios(2) = CSng(TextBox12.Text)
        _bucketHits(2) = CInt(CSng(TextBox22.Text))
        _arrivalRates(3) = CSng(TextBox3.Text)
        _columnRatios(3) = CSng(TextBox13.Text)
        _bucketHits(3) = CInt(CSng(TextBox23.Text))
        If _currentIndex >= 4 Then
            _arrivalRates(4) = CSng(TextBox4.Text)
            _columnRatios(4) = CSng(TextBox14.Text)
            _bucketHits(4) = CInt(CSng(TextBox24.Text))
        End If
        If _currentIndex >= 5 Then
            _arrivalRates(5) = CSng(TextBox5.Text)
            _columnRatios(5) = CSng(TextBox15.Text)
            _bucketHits(5) = CInt(CSng(TextBox25.Text))
        End If
        If _currentIndex >= 6 Then
            _arrivalRates(6) = CSng(TextBox6.Text)
            _columnRatios(6) = CSng(TextBox16.Text)
            _bucketHits(6) = CInt(CSng(TextBox26.Text))
        End If
        If _currentIndex >= 7 Then
            _arrivalRates(7) = CSng(TextBox7.Text)
            _columnRatios(7) = CSng(TextBox17.Text)
            _bucketHits(7) = CInt(CSng(TextBox27.Text))
        End If
        If _currentIndex >= 8 Then
            _arrivalRates(8) = CSng(TextBox8.Text)
            _columnRatios(8) = CSng(TextBox18.Text)
            _bucketHits(8) = CInt(CSng(TextBox28.Text))
        End If
        If _currentIndex >= 9 Then
            _arrivalRates(9) = CSng(TextBox9.Text)
            _columnRatios(9) = CSng(TextBox19.Text)
            _bucketHits(9) = CInt(CSng(TextBox29.Text))
        End If
        If _currentIndex >= 10 Then
            _arrivalRates(10) = CSng(TextBox10.Text)
            _columnRatios(10) = CSng(TextBox20.Text)
            _bucketHits(10) = CInt(CSng(TextBox30.Text))
        End If
    End Sub

    Public Sub Numein(sender As Object, e As KeyPressEventArgs)
        ErrorProvider1.SetError(CType(sender, Control), "")
        ' Digits and control keys pass, and the `DefaultValue` character passes only while the
        ' text does not already contain it. Any other key is swallowed and flagged.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And sender.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ' `SourceControl` is the grid the context menu was opened on.
        ForwardPairFirst(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), GetLookupEntry(2540))
    End Sub

    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
        ForwardPairSecond(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), GetLookupEntry(2540))
    End Sub

    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer
        ' The source grid is matched by name. If neither name matches, both counts stay 0 and are
        ' still passed on.
        If ContextMenuStrip1.SourceControl.Name = GetLookupEntry(32502) Then
            rowCount = List1.Rows.Count
            colCount = List1.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = GetLookupEntry(32454) Then
            rowCount = List2.Rows.Count
            colCount = List2.Cols.Count
        End If
        ForwardRangeFirst(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)
    End Sub
End Class
End Namespace
