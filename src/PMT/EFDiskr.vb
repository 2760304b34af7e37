Imports C1.Win.Chart
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow
Imports System.Math
Imports System.Management

Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class EFDiskr
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when called from Dispose, not from the finalizer,
        ' because by then they may already be finalized.
        If disposing Then
            ' _components stays Nothing when the designer created no container-owned components.
            If Not (_components Is Nothing) Then
                _components.Dispose()
            End If
        End If
        ' The base call must run in both cases so the window handle and base resources are always
        ' released.
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls; assigning a new instance at runtime
    ''' moves the handlers to it.
    ''' </summary>
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents _saveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MainSizer As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents _tabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPageFirst As System.Windows.Forms.TabPage
    Friend WithEvents TabPageSecond As System.Windows.Forms.TabPage
    Friend WithEvents GroupSummary As System.Windows.Forms.GroupBox
    Friend WithEvents LabelSumPd As System.Windows.Forms.Label
    Friend WithEvents TextBoxSumD As System.Windows.Forms.TextBox
    Friend WithEvents LayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelDemandCount As System.Windows.Forms.Label
    Friend WithEvents ActionButton As System.Windows.Forms.Button
    Friend WithEvents MlTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondLabel As System.Windows.Forms.Label
    Friend WithEvents VeinTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents ExamplesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Example1MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Example2MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Example3MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReorderPointMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShortageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChartContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SaveImageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyImageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintImageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GridContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelSaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProbabilityGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ListGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents SecondarySizer As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents DemandChart As C1.Win.Chart.FlexChart

    ''' <summary>
    ''' Dim at class level declares Private fields, shared by every part of this partial class.
    ''' </summary>
    Dim PeriodCount As Integer
    Dim Forecasts() As Single
    Dim ServiceRate As Single
    Dim MeanDemand As Single
    Dim DemandDeviation As Single
    Dim PeriodIndex As Integer
    Dim RowCount As Integer
    Dim ColumnCount As Integer
    Dim _selectedIndex As Integer
    Dim _cellStyle As CellStyle 'Cellenformate
    Dim SelectedRange As C1.Win.C1FlexGrid.CellRange 'Zellenbereich
    Dim _maxIndex As Integer
    ''' <summary>
    ''' These arrays hold Double, unlike the Single arrays above, so copying between them narrows or
    ''' widens the values.
    ''' </summary>
    Private OrderQuantities() As Double
    Private StockLevels() As Double
    Private LeadTimes() As Double

End Class
End Namespace
