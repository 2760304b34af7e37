Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Winters
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If _components IsNot Nothing Then
                _components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SeasonalFactor10 As System.Windows.Forms.TextBox
    Friend WithEvents SeasonalFactor9 As System.Windows.Forms.TextBox
    Friend WithEvents SeasonalFactor8 As System.Windows.Forms.TextBox
    Friend WithEvents SeasonalFactor7 As System.Windows.Forms.TextBox
    Friend WithEvents SeasonalFactor6 As System.Windows.Forms.TextBox
    Friend WithEvents SeasonalFactor5 As System.Windows.Forms.TextBox
    Friend WithEvents SeasonalFactor4 As System.Windows.Forms.TextBox
    Friend WithEvents SeasonalFactor3 As System.Windows.Forms.TextBox
    Friend WithEvents SeasonalFactor2 As System.Windows.Forms.TextBox
    Friend WithEvents SeasonalFactor1 As System.Windows.Forms.TextBox
    Friend WithEvents CoefficientInput10 As System.Windows.Forms.TextBox
    Friend WithEvents CoefficientInput00 As System.Windows.Forms.TextBox
    Friend WithEvents ObservedValueInput As System.Windows.Forms.TextBox
    Friend WithEvents GAMMA As System.Windows.Forms.TextBox
    Friend WithEvents BETA As System.Windows.Forms.TextBox
    Friend WithEvents ALPHA As System.Windows.Forms.TextBox
    Friend WithEvents lblAnzahlSaisonPerioden As System.Windows.Forms.Label
    Friend WithEvents lblAlpha As System.Windows.Forms.Label
    Friend WithEvents lblBeta As System.Windows.Forms.Label
    Friend WithEvents lblGamma As System.Windows.Forms.Label
    Friend WithEvents lblBeobachtungswert As System.Windows.Forms.Label
    Friend WithEvents lblAchsenabschnitt As System.Windows.Forms.Label
    Friend WithEvents lblSteigung As System.Windows.Forms.Label
    Friend WithEvents Faktlab1 As System.Windows.Forms.Label
    Friend WithEvents Faktlab2 As System.Windows.Forms.Label
    Friend WithEvents Faktlab3 As System.Windows.Forms.Label
    Friend WithEvents Faktlab4 As System.Windows.Forms.Label
    Friend WithEvents Faktlab5 As System.Windows.Forms.Label
    Friend WithEvents Faktlab6 As System.Windows.Forms.Label
    Friend WithEvents Faktlab7 As System.Windows.Forms.Label
    Friend WithEvents Faktlab8 As System.Windows.Forms.Label
    Friend WithEvents Faktlab9 As System.Windows.Forms.Label
    Friend WithEvents Faktlab10 As System.Windows.Forms.Label
    Friend WithEvents NZein As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents WidthTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Faktlab11 As System.Windows.Forms.Label
    Friend WithEvents Faktlab12 As System.Windows.Forms.Label
    Friend WithEvents HeightTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents DateiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents BildSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents list2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents list1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart
    Friend WithEvents FlexChart2 As C1.Win.Chart.FlexChart
    Friend WithEvents OptionenToolStripMenuItem As ToolStripMenuItem
    Private _periodCount As Integer
    Private _columnIndex As Integer
    Private _seasonLength As Integer
    Private _alphaValue As Single
    Private _betaValue As Single
    Private _gammaValue As Single
    Private _intercept As Single
    Private _fixedRowCount As Integer
    Private _endIndex As Integer
    Private _inputPath As String
    Private _outputPath As String
    Private _hasData As Boolean
    Private _currentRow As Integer
    Private _isFileLoaded As Boolean
    Private _fileContents As String
    Private _reader As System.IO.StreamReader
    Private _isEndOfFile As Boolean
    Private _slope As Single
    Private _scaleFactor As Single
    Friend WithEvents PlusToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MinusToolStripMenuItem As ToolStripMenuItem
End Class
End Namespace
