' Filters key presses on text boxes to digits, control keys and one configured character, flagging
' rejected keys on the form's error provider; names used by the filter come from the shared
' resource lookup.
Namespace PMT
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub Numein(sender As Object, e As KeyPressEventArgs)
        ' The one text box whose name matches this resource string is not filtered at all.
        If CType(sender, TextBox).Name <> CStr(GetLocalizedValue(87148)) Then
            ' Clears any earlier error first, so an accepted key leaves the control unflagged.
            SetControlError(GetErrorProvider(Me), CType(sender, Control), "")
            ' The configured character passes only when two late-bound gets, with member names
            ' from resources, return -1.
            If Not ((Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Or ((CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue) And (CallByName(CallByName(sender, CStr(GetLocalizedValue(2510)), CallType.Get), CStr(GetLocalizedValue(2522)), CallType.Get, Geometry.UiDefaults.DefaultValue) = -1))) Then
                SetControlError(GetErrorProvider(Me), CType(sender, Control), Localization.SharedState.OkOnly2)
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub IgnoreFormEventOne(sender As Object, e As EventArgs)
    End Sub

    Private Sub IgnoreFormEventTwo(sender As Object, e As EventArgs)
    End Sub

    Private Sub OnExitClick(sender As Object, e As EventArgs)
        Me.Dispose()
        Me.Close()
    End Sub

    Friend Shared Function GetLocalizedValue(index As Integer) As Object
        Return Resources2.ResourceLookup.GetString(index)
    End Function
End Class
End Namespace
