Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class tspol
    Inherits System.Windows.Forms.Form

    Friend WithEvents BildSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents List1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents List2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart

    Private _scaleFactor As Single


    Private Sub HandleFormLoad(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub ApplyGridLayout(sender As Object, e As EventArgs)
        Dim i As Integer

        If GetLevelCheckBox(Me).Checked Then
            ' Clearing rows first leaves AddItem's row as the only one.
            List2.Rows.Count = 0
            List2.Cols.Count = 2
            GetLevelTextBox(Me).Visible = True
            GetLevelTextBox(Me).ReadOnly = False
            GetLevelTextBox(Me).Text = Format(_scaleFactor, "")
            ' The service level is disabled while a fixed level is entered and re-enabled in the
            ' other branch.
            GetServiceLevelField(Me).Enabled = False
            GetLevelTextBox(Me).Focus()
            List2.AddItem(ResourceKeys.CellText.Prefix & "" & ResourceKeys.CellText.Suffix)
            ' With no fixed rows, the added row is a data row rather than a header.
            List2.Rows.Fixed = 0
            With List2
                For i = 0 To .Cols.Count - 1
                    ' Splits the client width evenly, e.g. 300 pixels over 2 columns gives 150
                    ' each; CInt rounds fractional widths.
                    .Cols(i).Width = CInt(.ClientSize.Width / .Cols.Count)
                    .Cols(i).TextAlign = TextAlignEnum.LeftCenter
                Next i
            End With
            List1.Rows.Count = 1
        Else
            List2.Rows.Count = 0
            List2.Cols.Count = 1
            List2.AddItem(ResourceKeys.CellText.Heading)
            With List2
                For i = 0 To .Cols.Count - 1
                    .Cols(i).Width = CInt(.ClientSize.Width / .Cols.Count)
                    .Cols(i).TextAlign = TextAlignEnum.LeftCenter
                Next i
            End With
            List2.Rows.Fixed = 0
            GetLevelTextBox(Me).ReadOnly = True
            ' Val reads only the leading number, so text that doesn't start with a number gives 0
            ' and is left as it is. Anything above 0.999 is capped so the service level stays
            ' below one.
            If Val(GetServiceLevelField(Me).Text) > 0.999 Then
                GetServiceLevelField(Me).Text = CStr(0.999)
            End If
            GetServiceLevelField(Me).Enabled = True
        End If

    End Sub


End Class
End Namespace
