Namespace PMT
    Partial Public Class PMTMain
        ''' <summary>The options dialog's page control (HandleCommand14/15 open it on a page).</summary>
        Friend Shared Function GetTabControl(ByVal target As Object) As System.Windows.Forms.TabControl
            Return DirectCast(target, Optionen).TabControl1
        End Function
    End Class
End Namespace
