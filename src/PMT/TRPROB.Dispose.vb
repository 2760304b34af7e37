Imports Microsoft.VisualBasic.FileIO
Imports C1.Win.C1FlexGrid

Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class TRPROB
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer


    ''' <summary>
    ''' These arrays stay Nothing until they are sized, so indexing them before allocation throws a
    ''' NullReferenceException.
    ''' </summary>
    ''' <summary>
    ''' These integer fields start at zero until they are assigned.
    ''' </summary>
    Private _stepCount As Integer
    Private _filePath As String

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form still releases its handle and child controls even
        ' if disposing the component container throws.
        Try
            ' Components are released only on explicit disposal; when called from the finalizer
            ' (disposing False), other managed objects may already be finalized and must not be
            ' touched. _components may be Nothing, so it is checked first.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
