' Handles the editor's toolbar clicks: clearing the diagram after a confirmation, switching
' between node-insert and arrow-insert modes, deleting the selection and resetting button check
' states. Each insert-mode toggle sets a menu item and its matching toolbar button together. It
' then switches off the other mode, so the two modes are not left on together.
Imports Lassalle.Flow

Namespace PMT
Partial Public Class Editor
    Inherits Form

    Private Sub ConfirmAndClearDiagram(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' The default button is No, so only an explicit Yes clears the diagram. Closing the dialog
        ' or choosing No exits.
        If ShowMessageDialog(ConcatStrings(Localization.SharedState.MessagePrefix, GetResourceByIndex(2650)), Localization.SharedState.MessageCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
            Exit Sub
        End If
        ClearFlow(GetAddFlow1(Me))
        ' These shared counters are zeroed together with the cleared flow.
        Geometry.UiDefaults.MaxIndex = 0
        Geometry.UiDefaults.LinkCount = 0
    End Sub

    Private Sub ToggleInsertNodeMode(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        ' The new state is read from button two. The menu item is then set to match it.
        If IsToolStripButtonChecked(GetToolStripButtonTwo(Me)) Then
            SetMenuItemChecked(GetInsertNodeMenuItem(Me), False)
            SetToolStripButtonChecked(GetToolStripButtonTwo(Me), False)
        Else
            SetMenuItemChecked(GetInsertNodeMenuItem(Me), True)
            SetToolStripButtonChecked(GetToolStripButtonTwo(Me), True)
        End If
        ' The arrow mode and button three are switched off whichever way node mode was toggled.
        SetMenuItemChecked(GetInsertArrowMenuItem(Me), False)
        SetToolStripButtonChecked(GetToolStripButtonFour(Me), False)
        SetToolStripButtonChecked(GetToolStripButtonThree(Me), False)
    End Sub

    Private Sub DeleteSelectedItems(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        ' Only a Nothing selection is skipped. An empty, non-null collection still reaches the
        ' delete call.
        If CType(GetAddFlow1(Me), AddFlow).SelectedItems IsNot Nothing Then
            DeleteSelectedFlow(GetAddFlow1(Me))
        End If
    End Sub

    Private Sub ToggleInsertArrowMode(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        ' Unlike the node toggle, this one reads the menu item's state rather than the button's.
        If GetMenuItemChecked(GetInsertArrowMenuItem(Me)) Then
            SetMenuItemChecked(GetInsertArrowMenuItem(Me), False)
            SetToolStripButtonChecked(GetToolStripButtonFour(Me), False)
        Else
            SetMenuItemChecked(GetInsertArrowMenuItem(Me), True)
            SetToolStripButtonChecked(GetToolStripButtonFour(Me), True)
        End If
        SetMenuItemChecked(GetInsertNodeMenuItem(Me), False)
        SetToolStripButtonChecked(GetToolStripButtonTwo(Me), False)
        SetToolStripButtonChecked(GetToolStripButtonThree(Me), False)
    End Sub

    Private Sub ResetCheckBoxes(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        ' Runs only when button five reads as unchecked. It then unchecks buttons two through
        ' five.
        If Not IsToolStripButtonChecked(GetToolStripButtonFive(Me)) Then
            SetToolStripButtonCheckState(GetToolStripButtonTwo(Me), CheckState.Unchecked)
            SetToolStripButtonCheckState(GetToolStripButtonThree(Me), CheckState.Unchecked)
            SetToolStripButtonCheckState(GetToolStripButtonFour(Me), CheckState.Unchecked)
            SetToolStripButtonCheckState(GetToolStripButtonFive(Me), CheckState.Unchecked)
        End If
        GetAddFlow1(Me)
    End Sub

End Class
End Namespace
