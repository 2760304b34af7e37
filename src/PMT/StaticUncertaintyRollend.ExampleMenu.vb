' Routes clicks on three example menu items to LoadExample, each passing its own fixed number from
' 1 to 3.
Namespace PMT
Partial Public Class StaticUncertaintyRollend
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The Handles clause binds each handler to its menu item by name.
    ''' </summary>
    Private Sub OnExample1Click(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel1ToolStripMenuItem.Click
LoadExample(1)
    End Sub
    Private Sub OnExample2Click(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel2ToolStripMenuItem.Click
LoadExample(2)
    End Sub
    Private Sub OnExample3Click(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel3ToolStripMenuItem.Click
LoadExample(3)
    End Sub
End Class
End Namespace
