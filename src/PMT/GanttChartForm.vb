' Declares the Windows Forms designer part of a form: control fields for a tab control with two
' tab pages, two C1FlexGrid grids, a POMGantt chart, a main menu, two context menus, file dialogs,
' an error provider and a status strip. It also declares private integer, floating-point,
' tick-count, string and flag fields for the form's state. Dispose releases the designer's
' component container before the base form cleans up.
Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GanttChartForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only an explicit Dispose call, with disposing True, releases the component container.
        ' During finalization, other managed objects may already be finalized, so they are left
        ' alone.
        If disposing Then
            ' The container stays Nothing when the designer created no components that need it, so
            ' the check avoids a NullReferenceException.
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' The base Form disposal runs whether disposing is True or False, so the window handle and
        ' child controls are still released.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets methods attach to this item's events through Handles clauses. Assigning a
    ''' different instance to the field moves those handlers to the new object, and assigning
    ''' Nothing detaches them.
    ''' </summary>
    Friend WithEvents _texFormatInsClipboardMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _copyMenuItem As System.Windows.Forms.ToolStripMenuItem
    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' C1Sizer and C1FlexGrid are controls from the ComponentOne WinForms library, so the form
    ''' needs those assemblies referenced to build and run.
    ''' </summary>
    Friend WithEvents _sizer As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents _tabControl As System.Windows.Forms.TabControl
    Friend WithEvents _firstTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _secondTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _tableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _orderCountLabel As System.Windows.Forms.Label
    Friend WithEvents _orderCountTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _actionButton As System.Windows.Forms.Button
    Friend WithEvents _excelSaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _contextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _printMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menuSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _ganttPrintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _zoomOutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _zoomInMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _ganttContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _ganttSaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _copyGanttMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _example3MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _example4MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _examplesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _example1MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _example2MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents _exitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _errorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents _machineCountLabel As System.Windows.Forms.Label
    Friend WithEvents _machineCountBox As System.Windows.Forms.TextBox
    Friend WithEvents _fileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _openMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _saveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _openFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents _saveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents _glsysGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents _list1Grid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents _ganttChart As POMGantt
    Friend WithEvents _optionsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _arrivalTimesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _ganttChartSaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _statusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents _statusLabel As System.Windows.Forms.ToolStripStatusLabel

    ''' <summary>
    ''' None of these state fields has an initializer, so each starts at 0, 0.0, False or Nothing
    ''' until code assigns it.
    ''' </summary>
    Private _rowIndex As Integer
    Private _fixedRows As Integer
    Private _rowCount As Integer
    Private SelectedIndex As Integer
    Private _machineCount As Integer
    Private _currentIndex As Integer
    Private _endIndex As Integer
    Private _currentIndex2 As Integer
    ''' <summary>
    ''' Starts at 0.0 like the other numeric fields, so any code that scales by it before assigning
    ''' a value gets zero.
    ''' </summary>
    Private _zoomFactor As Single
    Private _isDirty As Boolean
    Private _startTicks As Long
    Private _endTicks As Long
    Private _isCalculated As Boolean
    Private _totalCost As Single
    Private FilePath As String
    Private HasLoadError As Boolean
    Private _scaleFactor As Double
End Class
End Namespace
