' Filters keystrokes typed into the cell editors of the two grids FG and FGE, and handles keys and
' toolbar clicks for the editor form. Each key filter first clears the editor's error, leaves row
' 0 unchecked, and blocks any key it rejects by setting OkOnly2 on the editor and marking the key
' handled. The transfer button runs Datenuebergabe before closing the form.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class Editor
    Inherits System.Windows.Forms.Form

    Public Sub NumeinFG(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        ' Clearing first means the next accepted key removes a message left by an earlier rejected
        ' key.
        ErrorProvider1.SetError(FG.Editor, "")
        If e.Row = 0 Then
            Exit Sub
        End If
        ' Digits and control keys always pass. The DefaultValue character passes only when the
        ' nested late-bound lookup on the sender returns -1. Or and And do not short-circuit, so
        ' both CallByName calls run for every key, digits included.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) _
            Or (e.KeyChar = Geometry.UiDefaults.DefaultValue _
                And CallByName(CallByName(sender, GetResourceByIndex(2510), CallType.Get), GetResourceByIndex(2522), CallType.Get, Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(FG.Editor, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    Public Sub NumeinFGE(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        ErrorProvider1.SetError(FGE.Editor, "")
        If e.Row = 0 Then
            Exit Sub
        End If
        ' When EmptyText matches either resource string, the character from resource 33012 is also
        ' admitted, under the same -1 test. Otherwise the rule is the same as NumeinFG's.
        If Geometry.UiDefaults.EmptyText = GetResourceByIndex(53980) Or Geometry.UiDefaults.EmptyText = GetResourceByIndex(53954) Then
            If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) _
                Or (e.KeyChar = Geometry.UiDefaults.DefaultValue _
                    And CallByName(CallByName(sender, GetResourceByIndex(2510), CallType.Get), GetResourceByIndex(2522), CallType.Get, Geometry.UiDefaults.DefaultValue) = -1) _
                Or (e.KeyChar = GetResourceByIndex(33012) _
                    And CallByName(CallByName(sender, GetResourceByIndex(2510), CallType.Get), GetResourceByIndex(2522), CallType.Get, GetResourceByIndex(33012)) = -1)) Then
                ErrorProvider1.SetError(FGE.Editor, Localization.SharedState.OkOnly2)
                e.Handled = True
            End If
        Else
            If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) _
                Or (e.KeyChar = Geometry.UiDefaults.DefaultValue _
                    And CallByName(CallByName(sender, GetResourceByIndex(2510), CallType.Get), GetResourceByIndex(2522), CallType.Get, Geometry.UiDefaults.DefaultValue) = -1)) Then
                ErrorProvider1.SetError(FGE.Editor, Localization.SharedState.OkOnly2)
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub HandleToolStripItemClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Dim itemKey As String = CStr(e.ClickedItem.Tag)
    End Sub

    Private Sub HandleDataTransfer(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton9.Click
        ' Datenuebergabe runs before Close, so it still has the open form to work with.
        Datenuebergabe()
        Me.Close()
    End Sub

    Private Sub HandleKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles AddFlow1.KeyDown
        ' Delete acts only when items are selected, so an empty selection never reaches DeleteSel.
        If e.KeyCode = Keys.Delete Then
            If AddFlow1.SelectedItems.Count > 0 Then
                AddFlow1.DeleteSel()
            End If
        End If
        ' This check is separate from the Delete check, so Ctrl+Z reaches the TaskManager's Undo
        ' whatever happened above.
        If e.Control And e.KeyCode = Keys.Z Then
            AddFlow1.TaskManager.Undo()
        End If
    End Sub

End Class

End Namespace
