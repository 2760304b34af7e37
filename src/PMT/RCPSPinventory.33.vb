Option Explicit On
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Windows

Namespace PMT
Partial Public Class RCPSPinventory
    Inherits System.Windows.Forms.Form

    Friend WithEvents PrioritätsregelnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KürzesteOperationszeitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LängsteOperationszeitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GAMSResultEinlesenToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ergeb is Public while the other grids are Friend, so it can be referenced from outside this
    ''' assembly; narrowing it to Friend changes that reach.
    ''' </summary>
    Public WithEvents ergeb As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlexGridView As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents afSVGToolStripMenuItem1 As ToolStripMenuItem
    ''' <summary>
    ''' These labels, text boxes and cmdWeiter are also Public rather than Friend, so code in other
    ''' assemblies can read or change them directly through the form instance.
    ''' </summary>
    Public WithEvents lblAnzahlRessourcen As Label
    Public WithEvents lblAnzahlArbeitsgaenge As Label
    Public WithEvents NPbox As TextBox
    Public WithEvents cmdWeiter As Button
    Public WithEvents lblNext As Label
    Public WithEvents NRBox As TextBox
    Friend WithEvents GanttChartSpeichernToolStripMenuItemSVG As ToolStripMenuItem

    ''' <summary>
    ''' The signature matches EventHandler, so this can be attached with AddHandler to any event of
    ''' that shape; sender and e are ignored, and every source leads to the same HilfeAufrufen call.
    ''' </summary>
    Private Sub ShowHelp(sender As Object, e As EventArgs)
        HilfeAufrufen()
    End Sub

End Class
End Namespace
