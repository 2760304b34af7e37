' Filters keystrokes in the probability grids' cell editors and in other controls. Each handler
' clears the error icon, then accepts digits, control keys, and at most one copy of the character
' in Geometry.UiDefaults.DefaultValue. A rejected key shows the OkOnly2 message and is swallowed
' by setting e.Handled.
Imports System.Windows
Imports Microsoft
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer

Namespace PMT
Partial Public Class SampleSizeForm
    Inherits Form

    Public Sub NumeinFG(ByVal sender As Object, ByVal e As KeyPressEditEventArgs)
        ' The error is cleared on every key, so an accepted key removes an earlier message.
        ErrorProvider1.SetError(ProbabilityGrid.Editor, "")
        ' The extra character passes only while the editor text lacks it, keeping it to one
        ' occurrence.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or _
        (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And ProbabilityGrid.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(ProbabilityGrid.Editor, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    Public Sub NumeinFGL(ByVal sender As Object, ByVal e As KeyPressEditEventArgs)
        ErrorProvider1.SetError(ProbabilityGridLeft.Editor, "")

        ' Column 0 accepts just digits and control keys; Exit Sub skips the looser rule below.
        If e.Col = 0 Then
            If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
                ErrorProvider1.SetError(ProbabilityGridLeft.Editor, Localization.SharedState.OkOnly2)
                e.Handled = True
                Exit Sub
            End If
        End If

        ' Other columns allow the single extra character, checked against the sender's editText
        ' through late binding.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or _
        (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And sender.editText.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(ProbabilityGridLeft.Editor, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the same rule to any control, with the error shown beside that control.
    ''' </summary>
    Public Sub Numein(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ErrorProvider1.SetError(CType(sender, Control), "")
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or _
        (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And sender.editText.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

End Class
End Namespace
