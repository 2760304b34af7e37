Imports System.Data.Odbc
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid.Util
Namespace PMT
Partial Public Class rcpsp
    Inherits System.Windows.Forms.Form

    Private Sub AMPLDateiNeosErzeugenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        DatDateiSchreiben(My.Resources.reUPK)
    End Sub
    Private Sub OnlineOptimierenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        ' Any exception from the optimisation run is caught and shown to the user in a
        ' message.
        Try
            OptimierungAnstossen(My.Resources.reUPK)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Me, ex.Message, Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub
End Class
End Namespace
