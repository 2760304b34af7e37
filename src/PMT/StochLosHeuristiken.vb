' Designer-side part of a Windows Forms form that releases its component container on disposal and
' declares private fields.
Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class StochLosHeuristiken
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on explicit disposal, not from the finalizer, and only
            ' if a container was created.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Running this in Finally means the base form is disposed even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Class-level Dim makes these fields Private, and Indices stays Nothing until an array is
    ''' assigned.
    ''' </summary>
    Dim Indices() As Integer
    Dim CostBound As Single
    Dim CostLimit As Single
    Dim DemandRate As Single
    Dim _showProtocol As Boolean
    Dim _elapsedTicks As Long
    Dim _periodIndex As Integer
    Dim _currentPeriod As Integer
End Class
End Namespace
