' Rejects non-numeric keystrokes in a grid cell editor, shows a message through the form's error
' provider, and closes the form from its menu.
Namespace PMT
Partial Public Class DiagramForm
    Inherits System.Windows.Forms.Form

#Region "Numeric Grid Event"
    Sub NumeinFG(sender As Object, e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        SetControlError(GetErrorProvider1(Me), CType(sender, Control), "")

        ' A key passes if it is a digit or a control key, or if it is the default-value character
        ' and CallByName on the editor text returns -1.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar.ToString() = Geometry.UiDefaults.DefaultValue And CallByName(sender.Editor.Text, GetResourceObject(2522), CallType.Method, Geometry.UiDefaults.DefaultValue) = -1)) Then
            SetControlError(GetErrorProvider1(Me), CType(sender.Editor, Control), Localization.SharedState.OkOnly2)
            ' Marking the key handled stops the editor from taking it.
            e.Handled = True
        End If

    End Sub
#End Region

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub
End Class
End Namespace
