' Declares the designer-generated half of a Windows Forms window: menu items, a size combo box, a
' POMGantt control, three C1FlexGrid grids, and private layout and state fields. Dispose releases
' the designer's component container before handing off to the base form.
Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm6
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers attach to these controls through Handles clauses, and the
    ''' handlers are re-bound whenever a field is reassigned.
    ''' </summary>
    Friend WithEvents ZoomOutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowNodeZoomInMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowNodeZoomOutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecondSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddflowNodeSizeBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents GanttControl As POMGantt
    Friend WithEvents SystemGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ResultGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ListGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GanttSaveSvgMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowSvgMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' These fields start at their defaults until assigned: Singles and Integers at zero, Booleans
    ''' at False, and Strings at Nothing.
    ''' </summary>
    Private _nodeWidth As Single
    Private _nodeHeight As Single
    Private _horizontalSpacing As Single
    Private _verticalSpacing As Single
    Private _offsetX As Single
    Private _offsetY As Single
    Private _scaleFactor As Single
    Private _marginWidth As Single
    Private _selectedIndex As Integer
    Private LastIndex As Integer
    Private _showGrid As Boolean
    Private _showLabels As Boolean
    Private _criticalCount As Integer
    Private _rowCount As Integer
    Private _columnCount As Integer
    Private _highlightLeftColumn As Boolean
    Private _totalLength As Single
    Private ScheduleMode As Integer
    Private _currentFilePath As String
    Private _elapsedTime As Double
    Private NeedsRecalc As Boolean
    Private _cellWidth As Single
    Private _fontScale As Single
    Private _maxValue As Single

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposing is True only for an explicit Dispose call, so the container is left alone
        ' during finalization.
        If disposing Then
            If _components IsNot Nothing Then
                _components.Dispose()
            End If
        End If
        ' This runs on both paths, so the base form's cleanup always happens.
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
