' Declares part of the KANBAN Windows Forms form: a block of private per-instance state fields and
' the Dispose override that releases designer-created components before the base form cleans up.
Imports PMT.modAlgo
Imports PMT.EnumModule
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel

Imports C1.Win.Chart
Imports C1.Chart

Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class KANBAN
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

#Region "Deklarationen"
    Private PeriodCount As Integer
    Private _columnCount As Integer
    Private LoadValue As Single
    ''' <summary>
    ''' Declared without bounds, so this array stays Nothing until it is assigned; the same holds
    ''' for _variances.
    ''' </summary>
    Private Slopes() As Single
    Private CurrentValue As Single
    Private ErrorFlag As Integer
    Private IterationStep As Integer
    Private _selectedRow As Integer
    Private _activeIndex As Integer
    Private _variances() As Single
    Private _pageCount As Integer
    Private _currentPage As Integer
    Private _pageSize As Integer
    Private _startIndex As Integer
    Private _endIndex As Integer
    Private _zoomLevel As Integer
    Private _dpi As Integer
    Private _marginLeft As Integer
    Private _marginTop As Integer
    Private _marginRight As Integer
    Private _marginBottom As Integer
    Private _lastIndex As Integer
    Private _isDirty As Boolean
    Private DirtyFlag As Boolean
    Private _title As String
    Private RowIndex As Integer
#End Region

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Releases components only on explicit disposal, not finalization, and only when a
            ' container exists; otherwise nothing is released here.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is still disposed if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
