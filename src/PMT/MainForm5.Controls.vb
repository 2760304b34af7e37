' Declares MainForm5's menus, dialogs and layout controls as Friend WithEvents fields, so any code
' in the same assembly can reach them and methods of the class can bind to their events with
' Handles clauses.
Namespace PMT
Partial Public Class MainForm5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With WithEvents, assigning a new instance to one of these fields moves every Handles-bound
    ''' method to that instance, and each field stays Nothing until it is assigned.
    ''' </summary>
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BildSpeichernImWMFFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' An ErrorProvider shows an icon beside whichever control is passed to SetError, and a
    ''' non-empty message is what makes the icon appear.
    ''' </summary>
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents AddFlow1 As Lassalle.Flow.AddFlow
    Friend WithEvents C1Sizer2 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblAnzahlKnoten As System.Windows.Forms.Label
    Friend WithEvents NPbox As System.Windows.Forms.TextBox
End Class
End Namespace
