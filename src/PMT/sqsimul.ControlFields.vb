' Declares the sqsimul form's controls: a menu, a tab control with two pages, group boxes of
' labels and text boxes, one button, a save dialog and an error provider. WithEvents lets any
' Handles clause in the class attach to their events, and assigning a new control to a field moves
' those handlers to it.
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports C1.Win.C1TileControl
Imports C1.Win.C1FlexGrid
Imports System.Runtime.InteropServices.Marshal
Imports System.Math

Namespace PMT
Partial Public Class sqsimul
    Inherits Form

    ''' <summary>
    ''' Each field stays Nothing until some code assigns a control, and Friend scope makes it
    ''' reachable across the assembly.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents ErrorProvider1 As ErrorProvider

    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents NachfrageToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents lblSumPL As Label
    Friend WithEvents txtSumL As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents lblSumPD As Label
    Friend WithEvents txtSumD As TextBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Bpunkt As TextBox
    Friend WithEvents BMenge As TextBox
    Friend WithEvents lblBestellmenge As Label
    Friend WithEvents lblBestellpunkt As Label
    Friend WithEvents lblEvonD As Label
    Friend WithEvents lblSigmaD As Label
    Friend WithEvents ExpectedValueBox As TextBox
    Friend WithEvents SigmaValueBox As TextBox
    Friend WithEvents lblAnzNachfrage As Label
    Friend WithEvents MarginResultBox As TextBox
End Class
End Namespace
