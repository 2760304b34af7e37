Namespace PMT
Partial Public Class SSSimul
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Key-press filter for the AideFGSimul grid editor; setting e.Handled to True discards the
    ''' typed character.
    ''' </summary>
    Sub NumeinFG(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)

        ' Clears the previous message so the error icon reflects only the latest keystroke.
        ErrorProvider1.SetError(AideFGSimul.Editor, "")
        ' Column 0 accepts digits and control keys only; exiting early keeps the DigitsOnly
        ' message from being replaced below.
        If e.Col = 0 Then
            If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
                ErrorProvider1.SetError(AideFGSimul.Editor, Localization.SharedState.DigitsOnly)
                e.Handled = True
                Exit Sub
            End If
        End If
        ' Other columns also accept the Geometry.UiDefaults.DefaultValue character once: typed
        ' into "12" it is accepted, but typed again it is rejected because IndexOf now finds it.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) _
                        Or (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And AideFGSimul.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(AideFGSimul.Editor, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Same filter as NumeinFG, applied to the AideFGSimulL grid editor.
    ''' </summary>
    Sub NumeinFGL(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)

        ErrorProvider1.SetError(AideFGSimulL.Editor, "")
        If e.Col = 0 Then
            If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
                ErrorProvider1.SetError(AideFGSimulL.Editor, Localization.SharedState.DigitsOnly)
                e.Handled = True
                Exit Sub
            End If
        End If
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) _
                        Or (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And AideFGSimulL.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(AideFGSimulL.Editor, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Same rule for plain controls, without a digits-only column; sender is used late-bound, so it
    ''' must expose a Text property.
    ''' </summary>
    Sub Numein(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)

        ErrorProvider1.SetError(sender, "")
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) _
                        Or (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And sender.text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(sender, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If

    End Sub
#End Region
End Class
End Namespace
