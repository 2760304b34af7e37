' Key-press filters for numeric entry: two handlers guard the cell editors of the FgProb and
' FgProbL grids, and one guards any text control passed as sender. Each clears the error shown on
' its editor first, then rejects a key by setting Handled and showing a message through Presenter.
' Digits and control keys pass in every check. Outside grid column 0, one
' Geometry.UiDefaults.DefaultValue character is also allowed, but only while the editor text does
' not already contain it.
Namespace PMT
Partial Public Class sqsimul
    Inherits System.Windows.Forms.Form

#Region "Numbers comprehension Flexgrid"

    Public Sub NumeinFG(sender As Object, e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)

        Presenter.SetError(FgProb.Editor, "")
        ' Column 0 accepts only digits and control keys and shows its own message. It exits early
        ' so the later check cannot replace that message.
        If e.Col = 0 Then
            If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
                Presenter.SetError(FgProb.Editor, Localization.SharedState.InvalidInputText)
                e.Handled = True
                Exit Sub
            End If
        End If
        ' For example, once the editor text holds "12" followed by the DefaultValue character,
        ' IndexOf no longer returns -1, so a second one is rejected.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And FgProb.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            Presenter.SetError(FgProb.Editor, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Same rules as NumeinFG, applied to the editor of FgProbL.
    ''' </summary>
    Public Sub NumeinFGL(sender As Object, e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)

        Presenter.SetError(FgProbL.Editor, "")
        If e.Col = 0 Then
            If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
                Presenter.SetError(FgProbL.Editor, Localization.SharedState.InvalidInputText)
                e.Handled = True
                Exit Sub
            End If
        End If
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And FgProbL.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            Presenter.SetError(FgProbL.Editor, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If

    End Sub

#End Region

#Region "Numbers comprehension textbox"

    Public Sub Numein(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)

        Presenter.SetError(CType(sender, Control), "")
        ' sender is typed Object, so sender.Text is resolved at run time, and the sender must
        ' expose a Text property.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And sender.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            Presenter.SetError(CType(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If

    End Sub

#End Region

End Class
End Namespace
