' Declares the designer-side part of the NIPPA form: three event-bound components, private fields
' for grid sizing, selection, value range and file state, and a Dispose override that releases the
' component container before handing off to the base Form.
Option Strict Off

Imports C1.Win.C1FlexGrid
Imports Microsoft.Win32
Imports System.Management
Imports System.Security.Principal
Imports Lassalle
Imports Lassalle.Flow
Imports System.Drawing.Imaging
Imports LassallePrintFlow



Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NIPPA
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods elsewhere in the partial class attach to these components through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents ContextMenuStrip3 As ContextMenuStrip

    Private _nodeSize As Single

    Private _hasChanges As Integer
    Private _rowLimit As Integer
    Private _selectedRow As Integer
    Private _selectedColumn As Integer
    Private _fixedRows As Integer

    Private _fileLoaded As Boolean


    Private _columnLimit As Integer
    Private _cellWidth As Single
    Private _cellHeight As Single
    Private _lastSaveTicks As Long
    Private _minValue As Single
    Private _maxValue As Single
    Private _totalCount As Integer
    Private _gridRowIndex As Integer
    Private _gridColumnIndex As Integer
    Private _decimalPlaces As Integer
    Private _currentValue As Integer

    'needed for style
    Private _headerCellStyle As C1.Win.C1FlexGrid.CellStyle

    Private _currentFilePath As String

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container is released only on an explicit dispose; a finalizer call
        ' (disposing False) or a form with no container skips it.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        ' Runs in every case, so the base Form always frees its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
