' Declares the controls and state of a Windows Forms window that holds three C1FlexGrid grids and
' a context menu of copy, export and print entries, along with counters and untyped state slots;
' Dispose releases the component container and then the base form.
Imports System.Management
Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class shortrt
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods in this class attach to these controls' events through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents glsys As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents list2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents list1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents AddFlowSVGToolstripmenuitem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Integer fields start at 0, Object and String fields at Nothing, and _isDirty at False until
    ''' they are assigned.
    ''' </summary>
    Private _currentIndex As Integer
    Private _edgeCount As Integer
    Private _selectedIndex As Integer
    Private _currentStep As Integer
    Private _columnCount As Integer
    Private _finalIndex As Integer
    Private _stateItem1 As Object
    Private _stateItem2 As Object
    Private _stateItem3 As Object
    Private _stateItem4 As Object
    Private _stateItem5 As Object
    Private _stateItem6 As Object
    Private _stateItem7 As Object
    Private _stateItem8 As Object
    Private _stateItem9 As Object
    Private _stateItem10 As Object
    Private _isDirty As Boolean
    Private _currentFileName As String
    Private _viewIndex As Integer

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure MyBase.Dispose runs even if disposing the container throws.
        Try
           ' The container is released only on explicit disposal; it is skipped when disposing is
           ' False, as from a finalizer, or when it is Nothing.
           If disposing AndAlso _components IsNot Nothing Then
               _components.Dispose()
           End If
        Finally
           MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
