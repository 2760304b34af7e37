Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DISPOSTF
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.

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

    Friend WithEvents GozintographToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BeispieleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LosgrößenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LotforLotToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SilverMealVerfahrenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FesteReichweiteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WagnerWhitinVerfahrenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents lblAnzahlPerioden As Label
    Friend WithEvents Beispiel1ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel3ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DateiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents list1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ContextMenuStrip3 As ContextMenuStrip
    Friend WithEvents AddflowSpeichernImWMFFormatToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AddflowKopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AddflowDruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BildSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ergeb As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents list2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents textbreite As Label
    Friend WithEvents glsys As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FesteLosgrößeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents chkInteraktiv As CheckBox
    Friend WithEvents AddFlowSVGToolstripmenuitem As ToolStripMenuItem

    Private _demands As Double()
    Private _editMode As Integer
    Private MatchIndex As Integer()
    Private ColumnIndex As Integer
    Private _rowIndex As Integer
    Private _columnIndex As Integer
    Private _minPeriod As Integer
    Private _maxPeriod As Integer
    Private _bestPeriod As Integer
    Private _bestIndex As Integer
    Private _selectedIndex As Integer
    Private _filePath As String
    Private _nodeMargin As Single
    Private _cellStyle As C1.Win.C1FlexGrid.CellStyle
    Private _pageIndex As Integer
    Private _pageSize As Integer
    Private _pageCount As Integer
End Class
End Namespace
