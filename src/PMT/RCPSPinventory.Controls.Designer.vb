Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class RCPSPinventory
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    Friend WithEvents OptimierungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BerechnungenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrioritätsregelnToolStripMenuItemalt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VollstToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SchrittweiseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KürzesteOperationszeitToolStripMenuItemalt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LängsteOperationszeitToolStripMenuItemalt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnzahlDirekterNachfolgerToolStripMenuItemalt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GesamtPufferzeitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KapazitätsbedarfToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PositionswertToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GesamtanzahlAllerNachfolgerToolStripMenuItemalt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdWeiter As System.Windows.Forms.Button
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddflowSpeichernImWMFFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip4 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents GanttChartSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GanttChartkopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GanttChartdruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ZeichenVergrößernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZeichenVerkleinernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PomGantt1 As POMGantt
    Friend WithEvents glsys As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents list2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ergeb As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblNext As System.Windows.Forms.Label
    Friend WithEvents AMPLDateilokalErzeugenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AMPLDateiNeosErzeugenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OnlineOptimierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MIPToolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblAnzahlRessourcen As System.Windows.Forms.Label
    Friend WithEvents NRBox As System.Windows.Forms.TextBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents FlexGridView As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents PomGantt2 As POMGantt
    Friend WithEvents OPLDateiErzeugenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PythonModellToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OptionenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PrioritätsregelnToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KürzesteOperationszeitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LängsteOperationszeitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AnzahlDirekterNachfolgerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GesamtanzahlAllerNachfolgerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PythonToolStripSeparator As ToolStripSeparator
    Friend WithEvents GanttChartSpeichernToolStripMenuItemSVG As ToolStripMenuItem
    Friend WithEvents SvgImage As PictureBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents GAMSDateiErzeugenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GAMSResultEinlesenToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents afSVGToolStripMenuItem1 As ToolStripMenuItem

    Private _filePath As String
    Private _isDirty As Boolean
    Private _currentMode As Integer
    Private _points As List(Of Tuple(Of Single, Single))
    Private _ganttEnabled As Boolean
    Private _hasData As Boolean
    Private _scaleX As Single
    Private _scaleY As Single
    Private _offsetX As Single
    Private _offsetY As Single
    Private _zoomFactor As Single
    Private _barHeight As Single
    Private _barWidth As Single
    Private _spacing As Single
    Private _lineCount As Integer
    Private _startTimes As Single()
    Private _latestTimes As Single()
    Private _finishTimes As Single()
    Private Averages As Single()
    Private Variances As Single()
    Private Residuals As Single()
    Private _backupFinishTimes As Single()
    Private _floats As Single()
    Private ResourceTypes As Integer()
    Private ResultCount As Integer
    Private _resourceCount As Integer
    Private ColorIndexes As Integer()
    Private SecondaryLabels As Integer()
    Private _precedenceMatrix As Integer(,)
    Private Usage As Integer(,)
    Private _isInitialized As Boolean
    Private ActivityDurations As Integer()
    Private _activityOrder As Integer()
    Private ScheduleHorizon As Integer
    Private ActivityStarts As Integer()
    Private _resourceUsage As Single(,)
    Private _objectiveValue As Single
    Private _iterationCount As Integer
    Private _maxIterations As Integer
    Private _bestValue As Integer
    Private _currentStep As Integer
    Private _timeLimit As Single
    Private Amounts As Integer()
    Private _isConverged As Boolean
    Private _projectDuration As Integer
    Private _timestamps As Long()
    Private _activityCount As Integer
    Private _activityColors As Color()
    Private _bitMasks As Long()
    Private _resourceCapacities As Single()
    Private _tolerance As Single
    Private _inventoryFilePath As String
    Private _elapsedSeconds As Double
    Private _isExporting As Boolean
    Private _gridScale As Single
    Private _gridOffset As Single
    Private _highlightColor As Color
    Private _currentOperation As Operation
End Class
End Namespace
