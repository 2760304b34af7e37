' Wires the example menu: one handler opens the relation view for this form, and three handlers
' load an example by passing a mode number to LoadExample. AllesLoeschen empties the supply grid
' and the flow diagram, then resets the shared size, position, value, index and category arrays.
Imports Geometry
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class MainForm4
  Inherits System.Windows.Forms.Form

  Private Sub ReadRelatedClassComboToolStripMenuItem_Click(sender As Object, e As EventArgs)
    ' The form instance itself is passed, so RelationView acts on this window.
    Call RelationView(Me)
  End Sub

  ''' <summary>
  ''' The three labelling handlers differ only in the mode number passed to LoadExample.
  ''' </summary>
  Private Sub OnExample1Click(sender As Object, e As EventArgs) Handles Beispiel1ToolStripMenuItem.Click
    Call LoadExample(1)
  End Sub

  Private Sub OnExample2Click(sender As Object, e As EventArgs) Handles Beispiel2ToolStripMenuItem.Click
    Call LoadExample(2)
  End Sub

  Private Sub OnExample3Click(sender As Object, e As EventArgs) Handles Beispiel3ToolStripMenuItem.Click
    Call LoadExample(3)
  End Sub

  Sub AllesLoeschen()
    ClearGrid(GetSupplyGrid(Me), ClearFlags.All)
    ClearAddFlow(GetAddFlow(Me))
    ' Array.Clear sets each element to its type's default but keeps every array's length, so later
    ' indexing finds the same bounds.
    Array.Clear(UiDefaults.Sizes, 0, UiDefaults.Sizes.Length)
    Array.Clear(_cellValues, 0, _cellValues.Length)
    Array.Clear(ColumnValues, 0, ColumnValues.Length)
    Array.Clear(ColumnIndices, 0, ColumnIndices.Length)
    Array.Clear(_cellValues2, 0, _cellValues2.Length)
    Array.Clear(UiDefaults.Positions, 0, UiDefaults.Positions.Length)
    Array.Clear(Categories, 0, Categories.Length)
    Array.Clear(UiDefaults.Slots, 0, UiDefaults.Slots.Length)
    Array.Clear(UiDefaults.ChildCounts, 0, UiDefaults.ChildCounts.Length)
    Array.Clear(UiDefaults.Durations, 0, UiDefaults.Durations.Length)
    Array.Clear(UiDefaults.Ranks, 0, UiDefaults.Ranks.Length)
  End Sub
End Class
End Namespace
