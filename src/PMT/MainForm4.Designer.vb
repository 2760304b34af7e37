Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm4
    Inherits System.Windows.Forms.Form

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
    Private _components As System.ComponentModel.IContainer
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents DateiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BeispieleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel1ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel3ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents C1Sizer2 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents Button1 As Button
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents NBBox As TextBox
    Friend WithEvents lblAnzahlStandorte As Label
    Friend WithEvents lblAnzahlNachfrageorte As Label
    Friend WithEvents NABox As TextBox
    Friend WithEvents list2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents glsys As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ergeb As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlexgridContextMenuStrip As ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AddFlow1 As Lassalle.Flow.AddFlow
    Friend WithEvents AddflowContextMenuStrip As ContextMenuStrip
    Friend WithEvents BildSpeichernImWMFFormatToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OptimierungToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AMPLDateilokalErzeugenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AMPLDateiNeosErzeugenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OnlineOptimierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PythonModellToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PythonToolStripSeparator As ToolStripSeparator
    Friend WithEvents EditorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DarstellungOptionenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MitLandkarteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents afSVGToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents GAMSDateiErzeugenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GAMSResultEinlesenToolStripMenuItem2 As ToolStripMenuItem
End Class
End Namespace
