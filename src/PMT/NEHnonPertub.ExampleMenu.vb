' Routes clicks on four menu items to LoadExample, each handler passing a fixed number from 1 to 4
' so that one shared method learns which example was picked.
Namespace PMT
Partial Public Class NEHnonPertub
    Inherits Form

    ''' <summary>
    ''' Each step button passes only its own number, 1 to 4, to LoadExample.
    ''' </summary>
    Private Sub OnExample1Click(sender As Object, e As EventArgs) Handles Beispiel1ToolStripMenuItem.Click
        LoadExample(1)
    End Sub

    ''' <summary>
    ''' The Handles clause binds this handler to the click event, which requires the menu item to be
    ''' declared WithEvents.
    ''' </summary>
    Private Sub OnExample2Click(sender As Object, e As EventArgs) Handles Beispiel2ToolStripMenuItem.Click
        LoadExample(2)
    End Sub

    Private Sub OnExample3Click(sender As Object, e As EventArgs) Handles Beispiel3ToolStripMenuItem.Click
        LoadExample(3)
    End Sub

    Private Sub OnExample4Click(sender As Object, e As EventArgs) Handles Beispiel4ToolStripMenuItem.Click
        LoadExample(4)
    End Sub

End Class
End Namespace
