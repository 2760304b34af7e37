' Declares a second context menu on the form and a handler-shaped method that passes help requests
' to HilfeAufrufen.
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Windows

Namespace PMT
Partial Public Class RCPSPinventory
    Inherits System.Windows.Forms.Form

    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip

    ''' <summary>
    ''' Ignores sender and e; its signature only matches EventHandler so it can be attached to any
    ''' standard event.
    ''' </summary>
    Private Sub ShowHelp(sender As Object, e As EventArgs)
        HilfeAufrufen()
    End Sub

End Class
End Namespace
