Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart
Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then DisposeObject(_components)
        Finally
            DisposeFormCore(Me, disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents _sizer As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents _inputLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _inputBox30 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox29 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox28 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox27 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox26 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox25 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox24 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox23 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox22 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox21 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox20 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox19 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox18 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox17 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox16 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox15 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox14 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox13 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox12 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox11 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox10 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox9 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox8 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox7 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox6 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox3 As System.Windows.Forms.TextBox
    Friend WithEvents _inputBox2 As System.Windows.Forms.TextBox
    Friend WithEvents _meanProcessingTimeLabel As System.Windows.Forms.Label
    Friend WithEvents lblAnkunftswahrscheinlichkeit As System.Windows.Forms.Label
    Friend WithEvents _serverCountLabel As System.Windows.Forms.Label
    Friend WithEvents _inputBox1 As System.Windows.Forms.TextBox
    Friend WithEvents _mainLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _stationCountLabel As System.Windows.Forms.Label
    Friend WithEvents _errorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents _mainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents _exampleMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _example1MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _example2MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _example3MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _exitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents _imageContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _saveImageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _copyImageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _printImageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _gridContextMenu As ContextMenuStrip
    Friend WithEvents _copyMenuItem As ToolStripMenuItem
    Friend WithEvents _texClipboardMenuItem As ToolStripMenuItem
    Friend WithEvents _excelSaveMenuItem As ToolStripMenuItem
    Friend WithEvents _printMenuItem As ToolStripMenuItem
    Friend WithEvents _newMenuItem As ToolStripMenuItem
    Friend WithEvents _mainTabControl As TabControl
    Friend WithEvents _firstTabPage As TabPage
    Friend WithEvents _secondTabPage As TabPage
    Friend WithEvents _tabPage3 As TabPage
    Friend WithEvents list2 As C1FlexGrid
    Friend WithEvents _dataGrid1 As C1FlexGrid
    Friend WithEvents _dataGrid3 As C1FlexGrid
    Friend WithEvents _inputBox As System.Windows.Forms.TextBox
    Friend WithEvents _actionButton As Button
    Friend WithEvents _dataChart As FlexChart

    Private IterationIndex As Integer
    Private SampleCount As Integer
    Private _highValues As Single()
    Private BaseWeights As Single()
    Private Rates As Single()
    Private _gridPositions As Integer()
    Private AdjustedWeights As Single()
    Private Feedback As Single()
    Private Snapshot As Single()
    Private _rateSamples As Single()
    Private Ratios As Single()
    Private Total As Single
    Private WeightCube As Single(,,)
    Private IsPaused As Boolean
    Private IsConverged As Boolean
    Private _highlightStyle As CellStyle
    Private History As Double()
End Class
End Namespace
