' Prints an SVG file by loading it into a new WebBrowser and, once the page has finished loading,
' showing page setup and print dialogs, then disposing the browser.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow
Imports System.Security.Cryptography


Namespace PMT
Partial Public Class GanttChartForm2
	Inherits System.Windows.Forms.Form

	Public Sub DruckenSVG(ByVal Datei As String)
        Dim SvgBrowser As New System.Windows.Forms.WebBrowser()

        ' The handler is attached before Navigate so the completion event cannot be missed.
        AddHandler SvgBrowser.DocumentCompleted, AddressOf OnDocumentCompleted
        ' New Uri throws on a relative path, so Datei must be absolute.
        SvgBrowser.Navigate(New Uri(Datei))
    End Sub

    Private Sub OnDocumentCompleted(sender As System.Object, e As WebBrowserDocumentCompletedEventArgs)
        Try
            Dim wb = CType(sender, WebBrowser)

            ' The dialogs and Dispose wait until it is fully loaded; otherwise the browser stays alive.
            If wb.ReadyState = WebBrowserReadyState.Complete Then
                wb.ShowPageSetupDialog()
                wb.ShowPrintDialog()
                wb.Dispose()
            End If
        Catch ex As Exception

            MsgBox(t(121106) & ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Sub

End Class
End Namespace
