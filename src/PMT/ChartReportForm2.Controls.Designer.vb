Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ChartReportForm2
  Inherits System.Windows.Forms.Form

  'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

  'Wird vom Windows Form-Designer benötigt.
  Private _components As System.ComponentModel.IContainer

  Friend WithEvents MenuStrip1 As MenuStrip
  Friend WithEvents ErrorProvider1 As ErrorProvider
  Friend WithEvents EndeToolStripMenuItem As ToolStripMenuItem
  Friend WithEvents Button1 As Button
  Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
  Friend WithEvents BildSpeichernToolStripMenuItem As ToolStripMenuItem
  Friend WithEvents BildKopierenToolStripMenuItem As ToolStripMenuItem
  Friend WithEvents BildDruckenToolStripMenuItem As ToolStripMenuItem
  Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
  Friend WithEvents KopierenToolStripMenuItem As ToolStripMenuItem
  Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As ToolStripMenuItem
  Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As ToolStripMenuItem
  Friend WithEvents DruckenToolStripMenuItem As ToolStripMenuItem
  Friend WithEvents txtC1 As TextBox
  Friend WithEvents PrimaryTextBox As TextBox
  Friend WithEvents lblBedarfsrate As Label
  Friend WithEvents Bedarf As TextBox
  Friend WithEvents lblRüstkostensatz As Label
  Friend WithEvents lblLagerkostensatz As Label
  Friend WithEvents lblProduktionsrate As Label
  Friend WithEvents txtC3 As TextBox
  Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
  Friend WithEvents List2 As C1.Win.C1FlexGrid.C1FlexGrid
  Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
  Friend WithEvents FlexChart2 As C1.Win.Chart.FlexChart
  Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart

  Private _orderQuantity As Integer
  Private _periodCount As Integer
  Private _pageSize As Long
  Private _demandRate As Single
  Private _baseValue As Single
  Private _holdingCostRate As Single
  Private _divisor As Single
  Private _costValue As Single
End Class
End Namespace
