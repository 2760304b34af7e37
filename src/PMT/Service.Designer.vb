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
    Friend WithEvents FehlmengenwahrscheinlichkeitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VFFehlmengenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ErwartungswertToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VFErwartungswertToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblStartwert As System.Windows.Forms.Label
    Friend WithEvents lblSchrittweite As System.Windows.Forms.Label
    Friend WithEvents lblSuchen As System.Windows.Forms.Label
    Friend WithEvents txtStart As System.Windows.Forms.TextBox
    Friend WithEvents txtStep As System.Windows.Forms.TextBox
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelSaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SaveImageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyImageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintImageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtMu As System.Windows.Forms.TextBox
    Friend WithEvents txtSigma As System.Windows.Forms.TextBox
    Friend WithEvents lblMean As System.Windows.Forms.Label
    Friend WithEvents lblStdDev As System.Windows.Forms.Label
    Friend WithEvents BerechnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ItemList As C1.Win.C1FlexGrid.C1FlexGrid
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
