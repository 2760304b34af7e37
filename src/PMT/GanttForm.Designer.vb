Namespace PMT
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GanttForm
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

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

    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents AddFlow1 As Lassalle.Flow.AddFlow
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblAnzahlArbeitsgaenge As System.Windows.Forms.Label
    Friend WithEvents NPbox As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents PrioritätsregelnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SchrittweiseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KürzesteOperationszeitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PomGantt1 As POMGantt
    Friend WithEvents glsys As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents list2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ergeb As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblNext As System.Windows.Forms.Label
    Friend WithEvents OptimierungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AMPLDateilokalErzeugenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AMPLDateiNeosErzeugenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OnlineOptimierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PythonToolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PythonModellToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OPLDateiErzeugenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GanttChartSpeichernToolStripMenuItemSVG As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GAMSDateiErzeugenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GAMSResultEinlesenToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents afSVGToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem

    Private _points As List(Of Tuple(Of Single, Single))
    Private _scaleFactor As Single
    Private _offsetX As Single
    Private _offsetY As Single
    Private _zoomLevel As Single
    Private _lineWidth As Single
    Private _marginLeft As Single
    Private _marginTop As Single
    Private _barHeight As Single
    Private _rowCount As Integer
    Private _stepIndex As Integer
    Private _ganttScale As Single
    Private _fontSize As Integer
    Private _rowHeight As Integer
    Private _scaleValue As Single
    Private _hasResults As Boolean
    Private _exportFormat As Integer
    Private _textSize As Single
    Private _filePath As String
    Private _scaleFactor2 As Double
    Private _isLoaded As Boolean
    Private _selectedOperation As Operation
End Class
End Namespace
