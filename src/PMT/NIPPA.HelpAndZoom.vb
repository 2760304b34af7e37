' Handlers for this form: one opens the help file at a fixed topic, the other zooms a grid's font
' on two keys.
Imports PMT.CommonModule
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports C1.Win.C1FlexGrid
Imports PMT.ClsCdgLbs
Namespace PMT
Partial Public Class NIPPA
    Inherits System.Windows.Forms.Form

    Private Sub HandleHelpRequested(sender As Object, e As HelpEventArgs)
        
        Dim chmPath As String
        
        ' The help path comes from the first SysInfo row, so that row must exist.
        chmPath = chmFile_Path(dsSystem.Tables("SysInfo").Rows(0).Item("ChmPath"))
        Help.ShowHelp(Me, chmPath, HelpNavigator.TopicId, 206618)
        
    End Sub
    
    Private Sub HandleZoomKeyPress(sender As Object, e As KeyPressEventArgs)
        
        Dim oldFontSize As System.Single
        ' The cast fails unless the sender is a C1FlexGrid.
        Dim fGrid As C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        oldFontSize = fGrid.Font.Size
        
        If (e.KeyChar = bigKEY) Then '過大
            ' Each press multiplies by SCALE; the smaller key divides, so one press of each
            ' restores the size.
            fGrid.Font = New System.Drawing.Font(fGrid.Font.Name, oldFontSize * SCALE, fGrid.Font.Style, fGrid.Font.Unit)
            e.Handled = True
            Return
        End If
        
        If (e.KeyChar = smlKEY) Then '過小
            fGrid.Font = New System.Drawing.Font(fGrid.Font.Name, oldFontSize / SCALE, fGrid.Font.Style, fGrid.Font.Unit)
            e.Handled = True
            Return
        End If
        
    End Sub
    
End Class
End Namespace
