Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FMSStat
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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

    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents BeispieleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel1ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel3ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblAnzahlStationen As Label
    Friend WithEvents NPbox As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TextBox30 As TextBox
    Friend WithEvents TextBox29 As TextBox
    Friend WithEvents TextBox28 As TextBox
    Friend WithEvents TextBox27 As TextBox
    Friend WithEvents TextBox26 As TextBox
    Friend WithEvents TextBox25 As TextBox
    Friend WithEvents TextBox24 As TextBox
    Friend WithEvents TextBox23 As TextBox
    Friend WithEvents TextBox22 As TextBox
    Friend WithEvents TextBox21 As TextBox
    Friend WithEvents TextBox20 As TextBox
    Friend WithEvents TextBox19 As TextBox
    Friend WithEvents TextBox18 As TextBox
    Friend WithEvents TextBox17 As TextBox
    Friend WithEvents TextBox16 As TextBox
    Friend WithEvents TextBox15 As TextBox
    Friend WithEvents TextBox14 As TextBox
    Friend WithEvents TextBox13 As TextBox
    Friend WithEvents TextBox12 As TextBox
    Friend WithEvents TextBox11 As TextBox
    Friend WithEvents TextBox10 As TextBox
    Friend WithEvents TextBox9 As TextBox
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents lblMittlereBearbeitungszeit As Label
    Friend WithEvents lblAnkunftswahrscheinlichkeit As Label
    Friend WithEvents lblAnzahlServer As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents list2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents list1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents HelpProvider1 As HelpProvider

    Private _serverCount As Integer
    Private _currentIndex As Integer
    Private _selectedRow As Integer
    Private _cellStyle As C1.Win.C1FlexGrid.CellStyle
    Private _updateCounter As Integer

End Class
End Namespace
