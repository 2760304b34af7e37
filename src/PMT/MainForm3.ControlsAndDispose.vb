' Designer-generated part of MainForm3 that declares the form's controls as WithEvents fields,
' releases the designer's component container when the form is disposed, and holds the form's
' general working state. No field here has an initializer, so every control and reference field is
' Nothing until something assigns it.
Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm3
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the component container throws.
        Try
            ' When disposing is False the call comes from finalization, where other managed
            ' objects must not be touched. _components stays Nothing on a form that owns no
            ' components, so both checks are needed.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' The base call releases the window handle and child controls, so it has to run on
            ' both paths.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach through Handles clauses, and assigning a new control
    ''' to one of these fields moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents list1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblAnzahlWerkstuecke As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NAUF As System.Windows.Forms.TextBox
    Friend WithEvents NMASCH As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ContextMenuStrip4 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents GanttChartSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GanttChartkopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GanttChartdruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Despite its name, this field is declared as a ToolStripSeparator, not a menu item.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ZeichenVergrößernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZeichenVerkleinernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

#Region "Deklarationen allgemein"
    ''' <summary>
    ''' Boolean fields start False, so the form opens with nothing marked as pending, optimised,
    ''' failed or dirty.
    ''' </summary>
    ''' <summary>
    ''' Integer and Single fields start at zero until code assigns them.
    ''' </summary>
    Private _selectedRow As Integer
    ''' <summary>
    ''' Keyed by Integer with Scheduling2.SelectionState values. With no initializer it is Nothing
    ''' until assigned, so it has to be created before any lookup or add.
    ''' </summary>
    Private _jobRecords As Dictionary(Of Integer, Scheduling2.SelectionState)
    Private _selectedRange As C1.Win.C1FlexGrid.CellRange
    Private _currentRow As Integer
    Private _endIndex As Integer
    Private _stepCount As Integer
    ''' <summary>
    ''' The array reference is Nothing until allocated, so its length cannot be read before then.
    ''' </summary>
    Private _rowValues() As Single
    Private _totalCost As Single
    Private _isOptimized As Boolean
    Private _startTicks As Long
    Private _endTicks As Long
    ''' <summary>
    ''' Starts at 0, not 1, until assigned.
    ''' </summary>
    Private _zoomFactor As Single
    ''' <summary>
    ''' Nothing until assigned.
    ''' </summary>
    Private _exportPath As String
    Private _loadFailed As Boolean
    Private _elapsedSeconds As Double
#End Region

End Class
End Namespace
