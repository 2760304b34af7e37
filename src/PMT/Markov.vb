' Designer-side part of a Windows Forms form that holds private size, state and ratio fields and
' disposes the form's component container.
Imports Lassalle.Flow

Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class markov
    Inherits System.Windows.Forms.Form

#Region "Deklaration der Variablen"
    ''' <summary>
    ''' This container may be Nothing, so Dispose checks it first.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer

    Private _rowCount As Integer
    Private ColumnSplitCount As Integer
    Private _columnCount As Integer
    Private _stateCount As Integer
    Private _pageLength As Integer
    Private _stateOrder As Integer
    Private PrimaryRatio As Single
    Private SecondaryRatio As Single
    Private TertiaryRatio As Single
    Private RetryCount As Integer
#End Region

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only when disposing is True, which is an explicit Dispose
            ' call rather than finalization.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' This runs in Finally so the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
