Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Service
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FehlmengenwahrscheinlichkeitFvToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VFFehlmengenwahrscheinliohkeitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ErwartungswertDerFehlmengeFvToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VFErwartungswertDerFehlmengeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblStartwert As System.Windows.Forms.Label
    Friend WithEvents lblSchrittweite As System.Windows.Forms.Label
    Friend WithEvents lblSuchen As System.Windows.Forms.Label
    Friend WithEvents Anfang As System.Windows.Forms.TextBox
    Friend WithEvents Schritt As System.Windows.Forms.TextBox
    Friend WithEvents Vein As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BildSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtMy As System.Windows.Forms.TextBox
    Friend WithEvents txtSigma As System.Windows.Forms.TextBox
    Friend WithEvents lblMittelwert As System.Windows.Forms.Label
    Friend WithEvents lblStandardAbw As System.Windows.Forms.Label
    Friend WithEvents BerechnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents list2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart
    Friend WithEvents C1FlexGridDetails As C1.Win.C1FlexGrid.C1FlexGrid

    Private _startValue As Single
    Private _stepSize As Double
    Private _mean As Single
    Private _standardDeviation As Single
    Private _interactionState As Long
    Private _elapsedTicks As Long
    Private _lastUpdateTicks As Long
    Private _offsetTicks As Long
    Private _lineMarker As C1.Win.Chart.Interaction.LineMarker
End Class
End Namespace
