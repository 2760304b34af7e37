' Two click handlers pass chart clipboard and print requests straight to the form's chart
' routines.
Namespace PMT
Partial Public Class RCPSPinventory
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Without a Handles clause, this runs only when attached with AddHandler.
    ''' </summary>
    Private Sub ChartClipboardClick(sender As Object, e As EventArgs)
        afChartClipboard()

    End Sub


    Private Sub ChartPrintClick(sender As Object, e As EventArgs)
        afChartDrucken()

    End Sub
End Class
End Namespace
