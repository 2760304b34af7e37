Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Uniloc
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents BeispieleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents C1Sizer2 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents List1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblAnzahlBedarfsorte As System.Windows.Forms.Label
    Friend WithEvents lblKoordinatendesLieferanten As System.Windows.Forms.Label
    Friend WithEvents lblBeschaffungstransportkostensatz As System.Windows.Forms.Label
    Friend WithEvents lblAbsatztransportkostensatz As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents lblXKoordinaten As System.Windows.Forms.Label
    Friend WithEvents lblYKoordinaten As System.Windows.Forms.Label
    Friend WithEvents lblNachfragemenge As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox30 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox29 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox28 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents LLK As System.Windows.Forms.TextBox
    Friend WithEvents C2K As System.Windows.Forms.TextBox
    Friend WithEvents C3K As System.Windows.Forms.TextBox
    Friend WithEvents XPK As System.Windows.Forms.TextBox
    Friend WithEvents YPK As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents AddFlow1 As Lassalle.Flow.AddFlow
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents AddflowContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents afSVGToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildSpeichernImWMFFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private _currentPage As Integer
    Private _columnCount As Integer
    Private _gridValues As Single(,)
    Private _weights As Single()
    Private _baseline As Single()
    Private _demands As Single()
    Private _baseScale As Single
    Private _scale As Single
    Private _accumulator As Single
    Private _firstValue As Single
    Private _secondValue As Single
    Private _iterationCount As Integer
    Private _maxIterations As Integer
    Private _locationCount As Integer
    Private _resultGrid As Single(,)
    Private _supplierCount As Integer
End Class
End Namespace
