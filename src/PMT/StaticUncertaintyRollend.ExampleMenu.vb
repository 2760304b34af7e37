Namespace PMT
Partial Public Class StaticUncertaintyRollend
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The three handlers ignore sender and e and differ only in style number.
    ''' </summary>
    Private Sub SelectItemOne(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel1ToolStripMenuItem.Click
ApplyGridStyles(1)
    End Sub
    Private Sub SelectItemTwo(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel2ToolStripMenuItem.Click
ApplyGridStyles(2)
    End Sub
    Private Sub SelectItemThree(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel3ToolStripMenuItem.Click
ApplyGridStyles(3)
    End Sub
End Class
End Namespace
