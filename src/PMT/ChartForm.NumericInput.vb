' Key-press filter that lets a text box take only digits, control keys and a single
' UiDefaults.DefaultValue character, flagging any other key.
Namespace PMT
Partial Public Class ChartForm
    Inherits Form

    Public Sub Numein(sender As Object, e As KeyPressEventArgs)
        ErrorProvider1.SetError(sender, "")
        ' DefaultValue is accepted only while the current text doesn't already contain it; setting
        ' e.Handled discards the rejected key.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And sender.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(sender, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

End Class
End Namespace
