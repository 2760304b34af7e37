Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DISPOSTF
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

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

    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents GozintographToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BeispieleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LosgrößenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LotforLotToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SilverMealVerfahrenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FesteReichweiteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WagnerWhitinVerfahrenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblAnzahlPerioden As Label
    Friend WithEvents NPbox As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Beispiel1ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel3ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents DateiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TabControl2 As TabControl
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents AddFlow1 As Lassalle.Flow.AddFlow
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents list1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents ContextMenuStrip3 As ContextMenuStrip
    Friend WithEvents AddflowSpeichernImWMFFormatToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AddflowKopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AddflowDruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents BildSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ergeb As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents list2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents textbreite As Label
    Friend WithEvents glsys As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FesteLosgrößeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents chkInteraktiv As CheckBox
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart
    Friend WithEvents AddFlowSVGToolstripmenuitem As ToolStripMenuItem

    Private _demands As Double()
    Private _editMode As Integer
    Private _periodCostTable As Long(,)
    Private _amountMatrix As Long(,)
    Private _cumulativeDemand As Long()
    Private _dispatchState As Integer
    Private _currentPeriod As Integer
    Private _accountIds As Integer()
    Private _bonuses As Single()
    Private MatchIndex As Integer()
    Private ColumnIndex As Integer
    Private _periodCosts As Long()
    Private _resultCache As Object()
    Private _rowIndex As Integer
    Private _columnIndex As Integer
    Private _minPeriod As Integer
    Private _maxPeriod As Integer
    Private _bestPeriod As Integer
    Private _bestIndex As Integer
    Private _selectedIndex As Integer
    Private _filePath As String
    Private _nodeMargin As Single
    Private _isCalculated As Boolean
    Private _isCalculated2 As Boolean
    Private _cellStyle As C1.Win.C1FlexGrid.CellStyle
    Private _pageIndex As Integer
    Private _pageSize As Integer
    Private _pageCount As Integer
End Class
End Namespace
