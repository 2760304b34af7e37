Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sqsimul
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso _components IsNot Nothing Then
            DisposeObject(_components)
        End If
        DisposeForm(Me, disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents NachfrageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSumPL As System.Windows.Forms.Label
    Friend WithEvents txtSumL As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSumPD As System.Windows.Forms.Label
    Friend WithEvents txtSumD As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Bpunkt As System.Windows.Forms.TextBox
    Friend WithEvents BMenge As System.Windows.Forms.TextBox
    Friend WithEvents lblBestellmenge As System.Windows.Forms.Label
    Friend WithEvents lblBestellpunkt As System.Windows.Forms.Label
    Friend WithEvents lblEvonD As System.Windows.Forms.Label
    Friend WithEvents lblSigmaD As System.Windows.Forms.Label
    Friend WithEvents ExpectedValueBox As System.Windows.Forms.TextBox
    Friend WithEvents SigmaValueBox As System.Windows.Forms.TextBox
    Friend WithEvents lblAnzNachfrage As System.Windows.Forms.Label
    Friend WithEvents MarginResultBox As System.Windows.Forms.TextBox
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
    Friend WithEvents KumN As System.Windows.Forms.TextBox
    Friend WithEvents ML As System.Windows.Forms.TextBox
    Friend WithEvents lblAnzWBZ As System.Windows.Forms.Label
    Friend WithEvents Text1 As System.Windows.Forms.TextBox
    Friend WithEvents chkAutomatisch As System.Windows.Forms.CheckBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents DiskreteVerteilungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NormalverteilungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GammaverteilungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExterneDateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphikToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblVerzoegerung As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BildSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fgProbL As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents fgProb As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblR2NettoBestand As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents WartezeitverteilungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WartezeitProMengeneinheitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents fgWarten As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents AktON As System.Windows.Forms.TextBox
    Friend WithEvents AktR As System.Windows.Forms.TextBox
    Friend WithEvents AktP As System.Windows.Forms.TextBox
    Friend WithEvents AktZ As System.Windows.Forms.TextBox
    Friend WithEvents lblRNachfrage As System.Windows.Forms.Label
    Friend WithEvents lblRZugang As System.Windows.Forms.Label
    Friend WithEvents lblRPhysisch As System.Windows.Forms.Label
    Friend WithEvents lblRFehlbestand As System.Windows.Forms.Label
    Friend WithEvents lblRBestellt As System.Windows.Forms.Label
    Friend WithEvents lblRDisponibel As System.Windows.Forms.Label
    Friend WithEvents AktN As System.Windows.Forms.TextBox
    Friend WithEvents Meldung As System.Windows.Forms.TextBox
    Friend WithEvents AktIP As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtReview As System.Windows.Forms.TextBox
    Friend WithEvents lblBestellZyklus As System.Windows.Forms.Label
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart

    Private _meanDemand As Single
    Private _demandStdDev As Single
    Private _peakLoad As Single
    Private _accumulator As Single
    Private _reorderPoint As Single
    Private _shortage As Single
    Private _leadTime As Single
    Private _serviceLevel As Single
    Private _demandVariance As Single
    Private _backorderRate As Single
    Private _elapsedTicks2 As Long
    Private _elapsedTicks As Long
    Private _startTicks As Long
    Private _currentPeriod As Integer
    Private _runCount As Integer
    Private _simulationRuns As Integer
    Private _lastColumn As Integer
    Private _bestRun As Integer
    Private _initialSize As Integer
    Private _distributionName As String
    Private _exportPath As String
    Private _statusText As String
    Private _isRunning As Boolean
    Private _periodCount As Integer
    Private _autoMode As Boolean
    Private _lowestLevel As Single
    Private _maxDemand As Single
    Private _gammaShape As Single
    Private _gridRowCount As Integer
    Private _selectedRow As Integer
    Private _sampleTotal As Integer
    Private _cumulativeProbabilities As Double()
    Private _theoreticalValues As Double()
    Private _empiricalValues As Double()
    Private _residuals As Double()
End Class
End Namespace
