Imports C1.Win.Chart.Printing
Imports Lassalle.Flow
Imports C1.Win.C1FlexGrid
Imports Lassalle.PrnFlow
Imports C1.Chart
Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FLBlumen
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose. On the finalizer path, other
            ' managed objects may already be finalized. The container stays Nothing when no
            ' components were added, hence the check.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is disposed even when disposing the component
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach automatically. Assigning a new instance to one of
    ''' these fields moves those handlers to the new object and detaches them from the old one.
    ''' </summary>
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents EndeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents VK As TextBox
    Friend WithEvents lblAnzahlStationen As Label
    Friend WithEvents lblMaxPuffergröße As Label
    Friend WithEvents lblVariationskoeffizient As Label
    Friend WithEvents Mstat As TextBox
    Friend WithEvents Nmax As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents BildSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OptionenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents AndersonMoodieToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents BasuToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BlumenfeldToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KnottToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MartinToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents list1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart

    Private _variationCoefficient As Single
    Private _rowCount As Integer
    Private Smax As Integer

    Private _hasResults As Boolean

End Class
End Namespace
