' Key-press checks limit numeric entry to digits, control keys and at most one
' Geometry.UiDefaults.DefaultValue character, flagging rejected keys through ErrorProvider1. A
' resize handler spreads C1FlexGrid1 columns evenly and reshapes List2 into one full-width column.
Namespace PMT
Partial Public Class ExpoGl1
    Inherits System.Windows.Forms.Form
    ' حل قضية ضغط تدوين الحقول الرقمية
    Public Sub NumeinFG(sender As Object, e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        ' Clearing first removes any earlier message as soon as an accepted key arrives.
        ErrorProvider1.SetError(C1FlexGrid1.Editor, "")
        ' A DefaultValue character passes only while the editor text lacks one, so a second such
        ' key is rejected.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And C1FlexGrid1.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(C1FlexGrid1.Editor, Localization.SharedState.OkOnly2)
            ' Marking the key handled discards it from the editor.
            e.Handled = True
        End If
    End Sub
    Public Sub Numein(sender As Object, e As KeyPressEventArgs)
        ErrorProvider1.SetError(CType(sender, Control), "")
        ' Same rule as NumeinFG, but Text is read late-bound from sender, so sender must expose
        ' Text.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And sender.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub
    Private Sub ResizeGridColumns(a As Object, b As EventArgs) Handles Me.Resize
        Dim a1 As Double
        a1 = 0
        With C1FlexGrid1
            For _columnIndex = 0 To .Cols.Count - 1
                ' With a1 at zero, 500 pixels over 3 columns gives CInt(166.67) = 167 each.
                .Cols(_columnIndex).Width = CInt((.ClientSize.Width - a1) / .Cols.Count)
                .Cols(_columnIndex).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(_columnIndex).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Next
        End With
        With List2
            ' Each resize leaves List2 with one column and no fixed rows or columns.
            .Cols.Count = 1
            .Cols.Fixed = 0
            .Rows.Fixed = 0
            ' Set after Cols.Count is forced to 1, so this single column fills the client width.
            .Cols(0).Width = .ClientSize.Width
            .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        End With
    End Sub

End Class
End Namespace
