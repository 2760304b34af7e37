' Filters key presses for numeric entry, with one version for grid cell editors and one for
' ordinary controls. Each clears the error icon first, then accepts digits, control keys, and the
' DefaultValue character only while the text does not already contain it. Any other key shows the
' OkOnly2 error and is suppressed through Handled.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class GanttChartForm2
    Inherits System.Windows.Forms.Form

    Sub NumeinFG(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        ErrorProvider1.SetError(DirectCast(sender.Editor, Control), "")
        ' Column 0 is exempt, so any key is accepted there.
        If e.Col <> 0 Then
            ' sender.Editor is late-bound, so sender must be the grid with an open editor; with
            ' text "12", DefaultValue is accepted once and a second one is rejected.
            If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And sender.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
                ErrorProvider1.SetError(DirectCast(sender.Editor, Control), Localization.SharedState.OkOnly2)
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same filter as NumeinFG, but it applies to every column.
    ''' </summary>
    Sub NumeinFGE(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        ErrorProvider1.SetError(DirectCast(sender.Editor, Control), "")
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And sender.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(DirectCast(sender.Editor, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    Sub Numein(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ErrorProvider1.SetError(DirectCast(sender, Control), "")
        ' The text is read straight from sender, which must be the edited control.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And sender.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(DirectCast(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

End Class
End Namespace
