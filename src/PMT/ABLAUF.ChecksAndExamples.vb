' Holds the input checks and the built-in examples for the Ablauf form, which works with two
' C1FlexGrid grids, Glsys and Ergeb. The two key-press handlers let only digits, control keys and
' one use of the Geometry.UiDefaults.DefaultValue character through, and ErrorProvider1 marks any
' rejected key. LoadExample fills the shared _cellHeights, _cellWidths and _cellOffsets arrays and
' _columnCount with one of four presets, ticks a radio button and calls ConfigureGrid. It then
' sizes the columns of both grids and calls ApplySequencingRule.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class Ablauf
    Inherits System.Windows.Forms.Form

#Region "Dom"
#End Region

    Public Sub NumeinFG(sender As Object, e As KeyPressEditEventArgs)
        ' The old error is cleared first, so a valid key leaves the editor unmarked.
        ErrorProvider1.SetError(Glsys.Editor, "")
        ' Keys typed in column 0 are not checked at all.
        If e.Col <> 0 Then
            ' And binds tighter than Or, so the DefaultValue character passes only while the
            ' editor text lacks it. A second copy of it is rejected, and so is a letter such as
            ' "a".
            If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And Glsys.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1 Then
                Exit Sub
            Else
                ErrorProvider1.SetError(Glsys.Editor, Localization.SharedState.InputError)
                ' Setting Handled swallows the key, so it never reaches the editor text.
                e.Handled = True
            End If
        End If
    End Sub

    Public Sub Numein(sender As Object, e As KeyPressEventArgs)
        ' sender must be a Control, because it is cast for ErrorProvider1.
        ErrorProvider1.SetError(CType(sender, Control), "")
        ' Same rule as NumeinFG, applied to any text control. sender.Text is resolved late-bound
        ' on the control.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And sender.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1) Then
            ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' mode values 1 to 4 pick a preset. Any other value loads no data, but both grids are still
    ''' laid out.
    ''' </summary>
    Private Sub LoadExample(mode As Integer)
        If mode = 3 Then
            NPbox.Text = "7"
            _columnCount = CInt(NPbox.Text)
            ' mode is reused as the loop counter and ends at 21. None of the later mode tests can
            ' then match, so only one preset loads per call.
            For mode = 1 To 20
                _cellOffsets(mode) = 99
                _cellWidths(mode) = 0
                _cellHeights(mode) = 0
            Next
            ' Only slots 1 to _columnCount get preset values. Slots up to 20 keep the reset values
            ' from the loop.
            _cellHeights(1) = 11
            _cellHeights(2) = 2
            _cellHeights(3) = 1
            _cellHeights(4) = 3
            _cellHeights(5) = 16
            _cellHeights(6) = 2
            _cellHeights(7) = 12
            _cellWidths(1) = 1
            _cellWidths(2) = 2
            _cellWidths(3) = 2
            _cellWidths(4) = 3
            _cellWidths(5) = 3
            _cellWidths(6) = 3
            _cellWidths(7) = 3
            _cellOffsets(1) = 22
            _cellOffsets(2) = 22
            _cellOffsets(3) = 17
            _cellOffsets(4) = 7
            _cellOffsets(5) = 14
            _cellOffsets(6) = 12
            _cellOffsets(7) = 13
            RadKOZ.Checked = True
            ' The arrays, _columnCount and the radio choice are all set before ConfigureGrid runs.
            ConfigureGrid()
        End If
        If mode = 4 Then
            NPbox.Text = "7"
            _columnCount = CInt(NPbox.Text)
            For mode = 1 To 20
                _cellOffsets(mode) = 99
                _cellWidths(mode) = 0
                _cellHeights(mode) = 0
            Next
            _cellHeights(1) = 3
            _cellHeights(2) = 9
            _cellHeights(3) = 6
            _cellHeights(4) = 2
            _cellHeights(5) = 9
            _cellHeights(6) = 8
            _cellHeights(7) = 11
            _cellWidths(1) = 0
            _cellWidths(2) = 0
            _cellWidths(3) = 0
            _cellWidths(4) = 0
            _cellWidths(5) = 0
            _cellWidths(6) = 0
            _cellWidths(7) = 0
            _cellOffsets(1) = 15
            _cellOffsets(2) = 23
            _cellOffsets(3) = 8
            _cellOffsets(4) = 6
            _cellOffsets(5) = 44
            _cellOffsets(6) = 18
            _cellOffsets(7) = 38
            RadFCFS.Checked = True
            ConfigureGrid()
        End If
        If mode = 1 Then
            NPbox.Text = "8"
            _columnCount = CInt(NPbox.Text)
            For mode = 1 To 20
                _cellOffsets(mode) = 99
                _cellWidths(mode) = 0
                _cellHeights(mode) = 0
            Next
            _cellHeights(1) = 10
            _cellHeights(2) = 6
            _cellHeights(3) = 3
            _cellHeights(4) = 1
            _cellHeights(5) = 4
            _cellHeights(6) = 8
            _cellHeights(7) = 7
            _cellHeights(8) = 6
            _cellWidths(1) = 0
            _cellWidths(2) = 0
            _cellWidths(3) = 0
            _cellWidths(4) = 0
            _cellWidths(5) = 0
            _cellWidths(6) = 0
            _cellWidths(7) = 0
            _cellWidths(8) = 0
            _cellOffsets(1) = 35
            _cellOffsets(2) = 20
            _cellOffsets(3) = 11
            _cellOffsets(4) = 8
            _cellOffsets(5) = 6
            _cellOffsets(6) = 25
            _cellOffsets(7) = 28
            _cellOffsets(8) = 9
            RadKOZ.Checked = True
            ConfigureGrid()
        End If
        If mode = 2 Then
            NPbox.Text = "5"
            _columnCount = CInt(NPbox.Text)
            For mode = 1 To 20
                ' In this preset, unused offsets are reset to 999 rather than 99.
                _cellOffsets(mode) = 999
                _cellWidths(mode) = 0
                _cellHeights(mode) = 0
            Next
            _cellHeights(1) = 4
            _cellHeights(2) = 7
            _cellHeights(3) = 1
            _cellHeights(4) = 6
            _cellHeights(5) = 3
            _cellWidths(1) = 0
            _cellWidths(2) = 0
            _cellWidths(3) = 0
            _cellWidths(4) = 0
            _cellWidths(5) = 0
            _cellOffsets(1) = 8
            _cellOffsets(2) = 12
            _cellOffsets(3) = 4
            _cellOffsets(4) = 13
            _cellOffsets(5) = 14
            RadLiefertermin.Checked = True
            ConfigureGrid()
        End If

        With Glsys
            .Cols.Count = 4
            .Cols(0).Width = 100
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            For mode = 1 To .Cols.Count - 1
                ' Column 0 keeps 100 px and the other three share the rest. A client width of 400
                ' gives CInt(300 / 3) = 100 px each.
                .Cols(mode).Width = CInt((.ClientSize.Width - .Cols(0).Width) / (.Cols.Count - 1))
                .Cols(mode).TextAlign = TextAlignEnum.CenterCenter
                .Cols(mode).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
        End With
        Glsys.EndUpdate()

        With Ergeb
            .Cols.Count = 6
            .Cols(0).Width = 100
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            For mode = 1 To .Cols.Count - 1
                ' The other five columns share the width beyond 100 px. A client width of 600
                ' gives 100 px each.
                .Cols(mode).Width = CInt((.ClientSize.Width - 100) / (.Cols.Count - 1))
                .Cols(mode).TextAlign = TextAlignEnum.CenterCenter
                .Cols(mode).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
        End With
        ' Runs only after the column layout of both grids is in place.
        ApplySequencingRule()
        Ergeb.EndUpdate()
    End Sub

End Class
End Namespace
