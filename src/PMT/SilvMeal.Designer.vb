Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SilvMeal
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents PrimarySizer As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents ProcedureMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SilverMealMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroffMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DynamicLotSizeMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecondarySizer As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents LayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DataTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Cost1TextBox As System.Windows.Forms.TextBox
    Friend WithEvents SetupCostLabel As System.Windows.Forms.Label
    Friend WithEvents HoldingCostLabel As System.Windows.Forms.Label
    Friend WithEvents PeriodLabel As System.Windows.Forms.Label
    Friend WithEvents Cost3TextBox As System.Windows.Forms.TextBox
    Friend WithEvents ExitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ImageContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SaveImageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyImageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintImageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GridContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TexClipboardMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveExcelMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CostMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResultGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents RunButton As System.Windows.Forms.Button
    Friend WithEvents SecondResultGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents CostChart As C1.Win.Chart.FlexChart

    Private _lastIndex As Integer
    Private _currentPeriod As Integer
    Private _columnIndex As Integer
    Private _clickCount As Integer
    Private _unitCost As Single
    Private _setupCost As Single
    Private _scrollMinimum As Single
    Private _scrollMaximum As Single
    Private _visiblePoints As Integer
    Private _zoomFactor As Single
    Private _axisScrollbar As C1.Win.Chart.Interaction.AxisScrollbar
    Private _dragStartX As Single
    Private _dragStartY As Single
    Private _dragOffsetX As Single
    Private _dragOffsetY As Single
End Class
End Namespace
