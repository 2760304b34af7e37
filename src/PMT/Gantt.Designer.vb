Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Gantt
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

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

    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageGantt As System.Windows.Forms.TabPage
    Friend WithEvents PomGantt1 As POMGantt
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPageDaten As System.Windows.Forms.TabPage
    Friend WithEvents fg As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ContextMenuStrip4 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents GanttChartSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GanttChartkopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GanttChartdruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ZeichenVergrößernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZeichenVerkleinernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblPeriodenlänge As System.Windows.Forms.Label
    Friend WithEvents NeuZeichnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblFenster As System.Windows.Forms.Label
    Friend WithEvents txtFenster As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblZeit As System.Windows.Forms.Label
    Friend WithEvents txtPeriodenlaenge As System.Windows.Forms.TextBox
    Friend WithEvents txtSchrift As System.Windows.Forms.TextBox
    Friend WithEvents chkDetails As System.Windows.Forms.CheckBox
    Friend WithEvents chkProdukte As System.Windows.Forms.CheckBox
    Friend WithEvents chkMengen As System.Windows.Forms.CheckBox

    Private _displayOffset As Integer = 0
    Private _startTimes(10000) As Double
    Private _endTimes(10000) As Double
    Private _rowCount As Integer = 0
    Private _chartHeight As Single = 492
    Private _zoomFactor As Double = 1.5
    Private _tasks As New List(Of Geometry.UiDefaults.ProductionOrder)
    Private _scrollOffset As Single = 0
    Private _fontName As String
    Private _isCancelled As Boolean
    Private _barColors(10000) As Color
    Private _fontSize As Single = 6
    Private _maxFinish As Integer = 0
    Private _columnIndex As Integer = 0
End Class
End Namespace
