Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MultRegression
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBeispiel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tbUnabVariablen As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblAnzahlBeobachtungen As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbBeobachtungen As System.Windows.Forms.TextBox
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents Text1 As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BildSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnsichtToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrognosefehlerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrognosewerteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents labCoordInfo As System.Windows.Forms.Label
    Friend WithEvents XvariablenVerbergenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ResiduenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ergeb As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents list2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LineGraphikToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnGraphikToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private ModeIndex As Integer
    Private _scratchMatrix1 As Double(,)
    Private _scratchDouble1 As Double
    Private _scratchDouble2 As Double
    Private _scratchDouble3 As Double
    Private _scratchDouble4 As Double
    Private _scratchDouble5 As Double
    Private _scratchDouble6 As Double
    Private _loadStage As Long
    Private _scratchFlag1 As Boolean
    Private _scratchMatrix2 As Double(,)
    Private _order As Integer
    Private PredictorCount As Integer
    Private _rowCount As Integer
    Private _scratchDouble7 As Double
    Private _mode As Integer
    Private _scratchInt3 As Integer
    Private _scratchInt4 As Integer
    Private _scratchInt5 As Integer
    Private _scratchDouble8 As Double
    Private _scratchDouble9 As Double
    Private _scratchInt11 As Integer
    Private _scratchInt12 As Integer
    Private _scratchInt13 As Integer
    Private _scratchInt14 As Integer
    Private _fileNumber As Integer
    Private _fileName As String
    Private _scratchText2 As String
    Private _scratchFlag2 As Boolean
    Private _scratchInt16 As Integer
    Private _isCalculating As Boolean
    Private IsSplitMode As Boolean
    Private _scratchFlag3 As Boolean
    Private _scratchDouble10 As Double
    Private _currentMarkerIndex As Integer
    Private _plotWidth As Integer
    Private _plotHeight As Integer
    Private _scratchInt15 As Integer
    Private _scratchDouble11 As Double
    Private _rangeScrollbar As C1.Win.Chart.Interaction.AxisScrollbar
    Private _secondScrollbar As C1.Win.Chart.Interaction.AxisScrollbar
    Private _lineMarker As C1.Win.Chart.Interaction.LineMarker
    Private _hiddenTabPage As System.Windows.Forms.TabPage
    Private _scratchTablePanel As System.Windows.Forms.TableLayoutPanel
    Private _includeIntercept As System.Windows.Forms.CheckBox
    Private _sampleSizeBox As System.Windows.Forms.TextBox
    Private _scratchButton As System.Windows.Forms.Button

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
End Class
End Namespace
