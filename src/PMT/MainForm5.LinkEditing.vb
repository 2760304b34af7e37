' Handles cell edits in the glsys grid. Row 0 and column 0 hold shared label texts, inner cells
' hold link values, and the row after the last holds integer costs. Label edits write LabelTexts
' and mirror it into both header cells. Value edits record a new link once in the row's child list
' and in the global link table, then store the value. Label edits and non-negative value edits
' then call bild3.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class MainForm5
    Inherits System.Windows.Forms.Form

    Private Sub OnValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles glsys.ValidateEdit
        Dim iRow As Integer, iTarget As Integer
        Dim grid As C1FlexGrid

        grid = glsys
        iRow = e.Row
        iTarget = e.Col

        ' Writing both glsys(iRow,0) and glsys(0,iRow) keeps header row and header column equal,
        ' so renaming row 3 also renames column 3.
        If iTarget = 0 Then
            Geometry.UiDefaults.LabelTexts(iRow) = grid.Editor.Text
            glsys(iRow, 0) = Geometry.UiDefaults.LabelTexts(iRow)
            glsys(0, iRow) = Geometry.UiDefaults.LabelTexts(iRow)
            bild3()
        ElseIf e.Row = 0 Then
            Geometry.UiDefaults.LabelTexts(iTarget) = grid.Editor.Text
            glsys(0, iTarget) = Geometry.UiDefaults.LabelTexts(iTarget)
            glsys(iTarget, 0) = Geometry.UiDefaults.LabelTexts(iTarget)
            bild3()
        Else
            ErrorProvider1.SetError(glsys, "")
            ' Cells right of column _rowCount or below the cost row only have their editor text
            ' cleared, and the edit is not cancelled.
            If e.Col <= _rowCount And e.Row <= _rowCount + 1 Then
                ErrorProvider1.SetError(glsys, "")
                Try
                    ' Non-numeric text throws here; the catch shows the error, clears the editor
                    ' and cancels the edit.
                    Dim value As Single = CSng(glsys.Editor.Text)
                    If e.Row <= _rowCount Then
                        If value >= 0 Then
                            ' A link is recorded only while its slot is still zero and it is not yet
                            ' listed among the row's children, so later edits add no duplicate entry.
                            If Geometry.UiDefaults.Slots(iRow, iTarget) = 0 AndAlso Not HasLink(iRow, iTarget) Then
                                ' The count is raised before use, so lists fill from index 1. For
                                ' example, a first link from row 2 to column 5 sets Ranks(2,1)=5
                                ' and LinkTable(1,1)=2, LinkTable(1,2)=5.
                                Geometry.UiDefaults.ChildCounts(iRow) += 1
                                Geometry.UiDefaults.Ranks(iRow, Geometry.UiDefaults.ChildCounts(iRow)) = iTarget
                                Geometry.UiDefaults.LinkCount += 1
                                Geometry.UiDefaults.LinkTable(Geometry.UiDefaults.LinkCount, 1) = iRow
                                Geometry.UiDefaults.LinkTable(Geometry.UiDefaults.LinkCount, 2) = iTarget
                            End If
                            Geometry.UiDefaults.Slots(e.Row, e.Col) = value
                            bild3()
                        End If
                    ElseIf e.Row = _rowCount + 1 Then
                        ' Negative values are accepted here, and CInt rounds fractions.
                        _costs(e.Col) = CInt(value)
                    End If
                Catch ex As Exception
                    ErrorProvider1.SetError(glsys, Localization.SharedState.OkOnly2)
                    glsys.Editor.Text = ""
                    e.Cancel = True
                End Try
            Else
                glsys.Editor.Text = ""
            End If
        End If
    End Sub

    Private Function HasLink(iRow As Integer, iTarget As Integer) As Boolean
        ' A row whose ChildCounts is zero runs no loop and returns False.
        For k As Integer = 1 To Geometry.UiDefaults.ChildCounts(iRow)
            If Geometry.UiDefaults.Ranks(iRow, k) = iTarget Then Return True
        Next
        Return False
    End Function

    Private Sub OnExample1Click(sender As Object, e As EventArgs) Handles Beispiel1ToolStripMenuItem.Click
        Call beispiel(1)
    End Sub

    Private Sub OnExample2Click(sender As Object, e As EventArgs) Handles Beispiel2ToolStripMenuItem.Click
        Call beispiel(2)
    End Sub

    Private Sub OnExample3Click(sender As Object, e As EventArgs) Handles Beispiel3ToolStripMenuItem.Click
        Call beispiel(3)
    End Sub

End Class
End Namespace
