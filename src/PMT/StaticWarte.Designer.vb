Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports System.Math
Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class StaticWarte
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents BeispieleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BildSpeichernImWMFFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents MainGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents DetailGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CVBox As System.Windows.Forms.TextBox
    Friend WithEvents lblCV As System.Windows.Forms.Label
    Friend WithEvents lblAnzahlPerioden As System.Windows.Forms.Label
    Friend WithEvents NPbox As System.Windows.Forms.TextBox
    Friend WithEvents BetaLabel As System.Windows.Forms.Label
    Friend WithEvents betaziel As System.Windows.Forms.TextBox
    Friend WithEvents hbox As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents sbox As System.Windows.Forms.TextBox
    Friend WithEvents lblLagerkosten As System.Windows.Forms.Label
    Friend WithEvents lblRuestkosten As System.Windows.Forms.Label
    Friend WithEvents lblReplikationen As System.Windows.Forms.Label
    Friend WithEvents RepBox As System.Windows.Forms.TextBox
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BetaServicegradToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlphaServicegradToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents fgProt As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents PeriodenAuswahl As System.Windows.Forms.TextBox
    Friend WithEvents ProtokollToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptimierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtZielw As System.Windows.Forms.TextBox
    Friend WithEvents lblFenster As System.Windows.Forms.Label
    Friend WithEvents NumericUpDnWithUpDnBtnEventHandlers1 As DeviceCtrlLibrary.NumericUpDnWithUpDnBtnEventHandlers
    Friend WithEvents txtIncrement As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents lblAktuellesLos As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents rbAktLosOptimieren As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label

    Private _alphaValue As Single
    Private _setupCost As Single
    Private _storageCost As Single
    Private _serviceLevel As Single
    Private _scaleFactor As Single
    Private _startTicks As Long
    Private _elapsedTicks As Long
    Private _seedValue As Long
    Private _totalTicks As Long
    Private IsReady As Boolean
    Private _logText As String
    Private _currentFilePath As String
    Private _previousOutput As Single
    Private IsPaused As Boolean
    Private MaxIterations As Integer
    Private UpperBound As Single
    Private LowerBound As Single
    Private _iterationCount As Integer
    Private _lastUpdateTicks As Long
    Private HasError As Boolean

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
End Class
End Namespace
