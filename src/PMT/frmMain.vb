' Declares the controls of a Windows Forms window (a menu with file and edit items, a refresh
' timer, a page setup dialog and an error provider) and private fields that carry state between
' event handlers. The control fields are WithEvents, so handlers in the partial class can attach
' with Handles clauses. The Point, Station and Buffer fields keep their values across events, so
' one handler can read what an earlier one stored.
Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, assigning a new control to one of these fields moves any Handles handlers
    ''' to that control.
    ''' </summary>
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents DateiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnuNew As ToolStripMenuItem
    Friend WithEvents mnuOpen As ToolStripMenuItem
    Friend WithEvents toolStripSeparator As ToolStripSeparator
    Friend WithEvents mnuSave As ToolStripMenuItem
    Friend WithEvents mnuSaveAs As ToolStripMenuItem
    Friend WithEvents toolStripSeparator1 As ToolStripSeparator
    Friend WithEvents mnuPrint As ToolStripMenuItem
    Friend WithEvents mnuPrintPreview As ToolStripMenuItem
    Friend WithEvents toolStripSeparator2 As ToolStripSeparator
    Friend WithEvents mnuBearbeiten As ToolStripMenuItem
    Friend WithEvents mnuUndo As ToolStripMenuItem
    Friend WithEvents mnuRedo As ToolStripMenuItem
    Friend WithEvents toolStripSeparator3 As ToolStripSeparator
    Friend WithEvents CutMenuItem As ToolStripMenuItem
    Friend WithEvents mnuCopy As ToolStripMenuItem
    Friend WithEvents mnuPaste As ToolStripMenuItem
    Friend WithEvents toolStripSeparator4 As ToolStripSeparator
    Friend WithEvents tmrRefreshView As Timer
    Friend WithEvents mnuPageSetup As ToolStripMenuItem
    Friend WithEvents dlgPageSetup As PageSetupDialog
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents EndeToolStripMenuItem As ToolStripMenuItem

#Region "declarations"
    'zoom factor

    'Pens
    Private _selectionPen As Pen
    'Brushes
    'Fonts
    'stringformats
#End Region

    'List of all stations 
    'List of all buffers 
    Private DragStart As Point
    ''' <summary>
    ''' Point is a structure, so DragStart and MoveAnchor are (0,0) until assigned.
    ''' </summary>
    Private MoveAnchor As Point

    Private _hoveredStation As Station
    ''' <summary>
    ''' These Integer fields, like _dragIndex, start at 0.
    ''' </summary>
    Private _needsRefresh As Integer
    Private _clickCount As Integer

    Private _lastState As States
    Private _dragIndex As Integer
    ''' <summary>
    ''' These object references start as Nothing, so any code that reads them must check for that
    ''' first.
    ''' </summary>
    Private _currentStation As Station
    Private _connectingStation As Station
    Private _currentBuffer As Buffer

End Class

End Namespace
