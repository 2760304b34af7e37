' Declares the designer-maintained half of a Windows Forms window. It holds the menus, context
' menus, file dialogs, an error provider, sizers, tab pages with C1FlexGrid grids, a POMGantt
' chart, parameter text boxes and a status strip, plus private flag and numeric fields for form
' state. The controls are Friend WithEvents fields, so event handlers elsewhere in the partial
' class can bind to them. Dispose releases the component container before the base form tears down
' its window and child controls.
Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class GanttChartForm2
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, any Handles clause in the class binds to whichever
    ''' control the field currently holds. Assigning a new control to a field moves those handlers
    ''' from the old control to the new one.
    ''' </summary>
    Friend WithEvents _mainMenuStrip As MenuStrip
    Friend WithEvents _beispielMenuItem2 As ToolStripMenuItem
    Friend WithEvents _beispiel1MenuItem As ToolStripMenuItem
    Friend WithEvents _beispiel2MenuItem As ToolStripMenuItem
    Friend WithEvents _beispiel3MenuItem As ToolStripMenuItem
    Friend WithEvents _bearbeitenMenuItem As ToolStripMenuItem
    Friend WithEvents _optimierungMenuItem As ToolStripMenuItem
    Friend WithEvents _endeMenuItem As ToolStripMenuItem
    Friend WithEvents _errorProvider As ErrorProvider
    Friend WithEvents _saveFileDialog As SaveFileDialog
    Friend WithEvents _contextMenuStrip As ContextMenuStrip
    Friend WithEvents _copyMenuItem As ToolStripMenuItem
    Friend WithEvents _texClipboardMenuItem As ToolStripMenuItem
    Friend WithEvents _excelSaveMenuItem As ToolStripMenuItem
    Friend WithEvents _druckenMenuItem As ToolStripMenuItem
    Friend WithEvents _leftSizer As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents _rightSizer As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents _layoutPanel As TableLayoutPanel
    Friend WithEvents _npTextBox As TextBox
    Friend WithEvents _firstLabel As Label
    Friend WithEvents _beispielMenuItem As ToolStripMenuItem
    Friend WithEvents _mainTabControl As TabControl
    Friend WithEvents _firstTabPage As TabPage
    Friend WithEvents _secondTabPage As TabPage
    Friend WithEvents _itemCountLabel As Label
    Friend WithEvents _gammaTextBox As TextBox
    Friend WithEvents _epsilonTextBox As TextBox
    Friend WithEvents _fourthLabel As Label
    Friend WithEvents _contextMenuFour As ContextMenuStrip
    Friend WithEvents _ganttSaveMenuItem As ToolStripMenuItem
    Friend WithEvents _ganttCopyMenuItem As ToolStripMenuItem
    Friend WithEvents _ganttPrintMenuItem As ToolStripMenuItem
    Friend WithEvents _menuSeparator As ToolStripSeparator
    Friend WithEvents _zoomInMenuItem As ToolStripMenuItem
    Friend WithEvents _zoomOutMenuItem As ToolStripMenuItem
    Friend WithEvents _fileMenuItem As ToolStripMenuItem
    Friend WithEvents _openMenuItem As ToolStripMenuItem
    Friend WithEvents _saveMenuItem As ToolStripMenuItem
    Friend WithEvents _openFileDialog As OpenFileDialog
    Friend WithEvents _ganttChart As POMGantt
    Friend WithEvents _resultGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents _amplLocalMenuItem As ToolStripMenuItem
    Friend WithEvents _amplNeosMenuItem As ToolStripMenuItem
    Friend WithEvents _onlineOptimizeMenuItem As ToolStripMenuItem
    Friend WithEvents _pythonSeparator As ToolStripSeparator
    Friend WithEvents _pythonModelMenuItem As ToolStripMenuItem
    Friend WithEvents _secondaryTabControl As TabControl
    Friend WithEvents _demandTabPage As TabPage
    Friend WithEvents _demandGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents _costTabPage As TabPage
    Friend WithEvents _costGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents _optionsMenuItem As ToolStripMenuItem
    Friend WithEvents _protocolMenuItem As ToolStripMenuItem
    Friend WithEvents _manualProductSelectMenuItem As ToolStripMenuItem
    Friend WithEvents _ganttSaveSvgMenuItem As ToolStripMenuItem
    Friend WithEvents _openWithSolutionMenuItem As ToolStripMenuItem
    Friend WithEvents _createGamsFileMenuItem As ToolStripMenuItem
    Friend WithEvents _gamsResultMenuItem As ToolStripMenuItem
    Friend WithEvents _statusStrip As StatusStrip
    Friend WithEvents _statusLabel As ToolStripStatusLabel

    ''' <summary>
    ''' These fields start at their language defaults of False, 0 or Nothing until code elsewhere in
    ''' the class assigns them.
    ''' </summary>
    Private _isInitializing As Boolean
    Private _hasData As Boolean
    Private _isDefined As Boolean
    Private _reportText As String
    Private _columnCount As Integer
    Private _rowCount As Integer
    Private _iterationCount As Integer
    Private _solveTimeTicks As Long
    Private _totalCost As Single
    Private _setupCount As Integer
    Private _elapsedTicks As Long
    Private _gamma As Single
    Private _epsilon As Single
    Private _delta As Single
    Private _maxInventory As Single
    Private _horizon As Integer
    ''' <summary>
    ''' TotalCost and _totalCost are two separate fields, because the underscore makes the names
    ''' differ even though VB ignores case. Writing one leaves the other unchanged, so check which
    ''' one a calculation reads.
    ''' </summary>
    Private TotalCost As Single
    Private Position As Integer
    Private _objectiveValue As Single
    Private SurchargeTotal As Single
    Private _isMinimizing As Boolean
    Private _divisor As Double
    Private _currentFilePath As String

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the components
        ' throws.
        Try
            ' When disposing is False the call comes from the finalizer, and other managed objects
            ' must not be touched then. So the container is released only on an explicit Dispose,
            ' and only when it exists.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' The base Form disposes its window handle and its Controls collection, which covers
            ' the menus, grids and chart that are not in _components.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
