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

    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents NetzplanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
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
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BerechnungenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrioritätsregelnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VollstToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SchrittweiseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KürzesteOperationszeitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LängsteOperationszeitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnzahlDirekterNachfolgerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GesamtPufferzeitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KapazitätsbedarfToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PositionswertToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GesamtanzahlAllerNachfolgerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdWeiter As System.Windows.Forms.Button
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddflowSpeichernImWMFFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip4 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents GanttChartSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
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

    Private _exportDone As Boolean
    Private _selectedIndex As Integer
    Private _points As List(Of Tuple(Of Single, Single))
    Private _isActive As Boolean
    Private _scaleFactor As Single
    Private _offsetX As Single
    Private _offsetY As Single
    Private _zoomLevel As Single
    Private _lineWidth As Single
    Private _marginLeft As Single
    Private _marginTop As Single
    Private _barHeight As Single
    Private _rowCount As Integer
    Private _deviations As Single()
    Private _earliestStartBackup As Single()
    Private _values As Single()
    Private SumValues As Single()
    Private Weights As Single()
    Private Scores As Single()
    Private _earliestFinishes As Single()
    Private _latestFinishes As Single()
    Private _predecessorCounts As Integer()
    Private _stepIndex As Integer
    Private _activityCount As Integer
    Private Levels As Integer()
    Private RawValues As Single()
    Private FillRatios As Single()
    Private _distanceMatrix As Single(,)
    Private _ganttScale As Single
    Private _fontSize As Integer
    Private _rowHeight As Integer
    Private _colorIndex As Integer
    Private _currentIndex As Integer
    Private _scaleValue As Single
    Private _criticalPath As Integer()
    Private _hasResults As Boolean
    Private _exportFormat As Integer
    Private _durationTicks As Long()
    Private RowCount As Integer
    Private _gridValues As Single(,)
    Private _colors As System.Drawing.Color()
    Private _timestamps As Long()
    Private _loadFactors As Single()
    Private _textSize As Single
    Private _filePath As String
    Private _scaleFactor2 As Double
    Private _isLoaded As Boolean
    Private _highlightColor As System.Drawing.Color
    Private _selectedOperation As Operation
End Class
End Namespace
