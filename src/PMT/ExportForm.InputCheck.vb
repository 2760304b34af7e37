' Validates key presses in a grid editor and closes the form from its menu item.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class ExportForm
        Inherits Form

        Public Sub NumeinFG(sender As Object, e As KeyPressEditEventArgs)
            ' The error is cleared first, so any earlier error disappears once a key is accepted.
            SetErrorProviderError(GetDesignerHost(Me), CType(CallByName(sender, GetLocalizedString(111588), CallType.Get), Control), "")
            ' Or and And do not short-circuit here, so the CallByName chain runs on every key. The
            ' default-value character passes only when that chain returns -1.
            If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or _
                    (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And _
                     CallByName(CallByName(CallByName(sender, GetLocalizedString(111588), CallType.Get), GetLocalizedString(2510), CallType.Get), GetLocalizedString(2522), CallType.Method, Geometry.UiDefaults.DefaultValue) = -1)) Then
                SetErrorProviderError(GetDesignerHost(Me), CType(CallByName(sender, GetLocalizedString(111588), CallType.Get), Control), Localization.SharedState.OkOnly2)
                ' Setting Handled drops the rejected key from the editor.
                e.Handled = True
            End If
        End Sub

        Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
            CloseForm(Me)
        End Sub

    End Class
End Namespace
