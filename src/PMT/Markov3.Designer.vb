Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Markov3
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Components IsNot Nothing Then
                Components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private Components As System.ComponentModel.IContainer

    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents EndeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents InputBox1 As TextBox
    Friend WithEvents lblProc1 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents NPbox2 As TextBox
    Friend WithEvents lblPuffer1 As Label
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents InputBox2 As TextBox
    Friend WithEvents lblProc2 As Label
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents NPBox3 As TextBox
    Friend WithEvents lblPuffer2 As Label
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents InputBox3 As TextBox
    Friend WithEvents lblProc3 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents BildSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart

    Private SampleCount As Integer
    Private StartIndex As Integer
    Private EndIndex As Integer
    Private MinValue As Single
    Private MaxValue As Single
    Private MaxValue2 As Single
    Private Scale As Single
    Private TableValues As Object(,)
    Private SelectedIndex As Integer
    Private ChartType As Integer
End Class
End Namespace
