' Closes the rcpsp form whenever this menu item click handler runs.
Namespace PMT
Partial Public Class rcpsp
    Inherits System.Windows.Forms.Form

    Private Sub EndeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Close raises the form's FormClosing event, and a handler there can cancel it.
        Close()



    End Sub
End Class
End Namespace
