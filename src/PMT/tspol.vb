' A form whose level checkbox switches the second grid between two layouts. When the box is
' checked, the grid gets two columns, the level text box is filled from _scaleFactor and made
' editable, and the service level field is disabled. When it is unchecked, the grid gets one
' heading column, the text box is locked, and the service level is capped at 0.999 and re-enabled.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class tspol
    Inherits System.Windows.Forms.Form

    Friend WithEvents SaveImageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyImageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintImageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GridContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelSaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents C1FlexGrid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents C1FlexGrid2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart

    ''' <summary>
    ''' Read when the level checkbox becomes checked, to fill the level text box.
    ''' </summary>
    Private _scaleFactor As Single


    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ApplyGridLayout(sender As Object, e As EventArgs) Handles LevelCheckBox.CheckedChanged
        Dim i As Integer

        If GetLevelCheckBox(Me).Checked Then
            ' Both branches clear the rows first, so the AddItem call below leaves exactly one
            ' row.
            C1FlexGrid2.Rows.Count = 0
            ' The column count is set before AddItem and before the width loop, so both use two
            ' columns.
            C1FlexGrid2.Cols.Count = 2
            GetLevelTextBox(Me).Visible = True
            GetLevelTextBox(Me).ReadOnly = False
            GetLevelTextBox(Me).Text = Format(_scaleFactor, "")
            GetServiceLevelField(Me).Enabled = False
            GetLevelTextBox(Me).Focus()
            C1FlexGrid2.AddItem(ResourceKeys.CellText.Prefix & "" & ResourceKeys.CellText.Suffix)
            ' With no fixed rows, the added row is an ordinary cell row, not a header.
            C1FlexGrid2.Rows.Fixed = 0
            With C1FlexGrid2
                For i = 0 To .Cols.Count - 1
                    ' Each column gets an equal share of the client width; with a width of 300 and
                    ' two columns, each is 150.
                    .Cols(i).Width = CInt(.ClientSize.Width / .Cols.Count)
                    .Cols(i).TextAlign = TextAlignEnum.LeftCenter
                Next i
            End With
            C1FlexGrid1.Rows.Count = 1
        Else
            C1FlexGrid2.Rows.Count = 0
            C1FlexGrid2.Cols.Count = 1
            C1FlexGrid2.AddItem(ResourceKeys.CellText.Heading)
            With C1FlexGrid2
                For i = 0 To .Cols.Count - 1
                    .Cols(i).Width = CInt(.ClientSize.Width / .Cols.Count)
                    .Cols(i).TextAlign = TextAlignEnum.LeftCenter
                Next i
            End With
            C1FlexGrid2.Rows.Fixed = 0
            GetLevelTextBox(Me).ReadOnly = True
            ' Val returns 0 for non-numeric text, so such text is kept; "1.5" becomes "0.999".
            If Val(GetServiceLevelField(Me).Text) > 0.999 Then
                GetServiceLevelField(Me).Text = CStr(0.999)
            End If
            GetServiceLevelField(Me).Enabled = True
        End If

    End Sub


End Class
End Namespace
