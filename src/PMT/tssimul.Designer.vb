Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class tssimul
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (_components Is Nothing) Then
                _components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents NachfrageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DiskreteVerteilungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NormalverteilungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GammaverteilungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExterneDateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphikToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AvgPhys As System.Windows.Forms.TextBox
    Friend WithEvents txtalphazyk As System.Windows.Forms.TextBox
    Friend WithEvents txtalphareal As System.Windows.Forms.TextBox
    Friend WithEvents SERV As System.Windows.Forms.TextBox
    Friend WithEvents KumF As System.Windows.Forms.TextBox
    Friend WithEvents lblR2Nachfrage As System.Windows.Forms.Label
    Friend WithEvents lblR2Fehlmenge As System.Windows.Forms.Label
    Friend WithEvents lblR2beta As System.Windows.Forms.Label
    Friend WithEvents lblR2aper As System.Windows.Forms.Label
    Friend WithEvents lblR2azyk As System.Windows.Forms.Label
    Friend WithEvents lblR2NettoBestand As System.Windows.Forms.Label
    Friend WithEvents KumN As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblRNachfrage As System.Windows.Forms.Label
    Friend WithEvents lblRZugang As System.Windows.Forms.Label
    Friend WithEvents lblRPhysisch As System.Windows.Forms.Label
    Friend WithEvents lblRFehlbestand As System.Windows.Forms.Label
    Friend WithEvents lblRBestellt As System.Windows.Forms.Label
    Friend WithEvents lblRDisponibel As System.Windows.Forms.Label
    Friend WithEvents Meldung As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSumPL As System.Windows.Forms.Label
    Friend WithEvents txtSumL As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSumPD As System.Windows.Forms.Label
    Friend WithEvents txtSumD As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblVerzoegerung As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents OrderLevelBox As System.Windows.Forms.TextBox
    Friend WithEvents OrderCycleBox As System.Windows.Forms.TextBox
    Friend WithEvents lblBestellZyklus As System.Windows.Forms.Label
    Friend WithEvents lblBestellNiveau As System.Windows.Forms.Label
    Friend WithEvents ReorderPointBox As System.Windows.Forms.TextBox
    Friend WithEvents LeadTimeCountLabel As System.Windows.Forms.Label
    Friend WithEvents chkAutomatisch As System.Windows.Forms.CheckBox
    Friend WithEvents lblEvonD As System.Windows.Forms.Label
    Friend WithEvents lblSigmaD As System.Windows.Forms.Label
    Friend WithEvents ExpectedValueBox As System.Windows.Forms.TextBox
    Friend WithEvents ServerInput As System.Windows.Forms.TextBox
    Friend WithEvents RateInput As System.Windows.Forms.TextBox
    Friend WithEvents lblAnzNachfrage As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BildSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fgProb As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents fgProbL As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Text1 As System.Windows.Forms.TextBox
    Friend WithEvents ActivationOn As System.Windows.Forms.TextBox
    Friend WithEvents ActivationRate As System.Windows.Forms.TextBox
    Friend WithEvents ActivationPrice As System.Windows.Forms.TextBox
    Friend WithEvents ActivationTime As System.Windows.Forms.TextBox
    Friend WithEvents ActivationCount As System.Windows.Forms.TextBox
    Friend WithEvents ActivationIp As System.Windows.Forms.TextBox
    Friend WithEvents fgWarten As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents WartezeitverteilungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WartezeitproMengeneinheitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart

    Private _demandMeanA As Single
    Private _demandMeanB As Single
    Private _demandSpreadA As Single
    Private _demandSpreadB As Single
    Private _serviceMeanA As Single
    Private _serviceMeanB As Single
    Private _baseStockValue As Single
    Private _peakValue As Single
    Private _baseOffset As Single
    Private _leadTimeValue As Single
    Private _gainFactor As Single
    Private _currentStage As Integer
    Private _periodCount As Integer
    Private _warmupCount As Integer
    Private _meanDemand As Single
    Private _demandDeviation As Single
    Private _activeRow As Integer
    Private _unitLabel As String
    Private _distributionName As String
    Private _exportPath As String
    Private _isRunning As Boolean
    Private _currentRun As Integer
    Private _showGraph As Boolean
    Private _evMean As Single
    Private _startDelay As Single
    Private _endDelay As Single
    Private _currentPeriod As Integer
    Private _demandWeights As Double()
    Private _serviceWeights As Double()
    Private _arrivalWeights As Double()
    Private _physicalWeights As Double()
    Private _runSeed As Long
End Class
End Namespace
