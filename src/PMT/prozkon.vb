Imports System.Windows.Forms

Namespace PMT
Partial Public Class prozkon

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Declared WithEvents, so any method whose Handles clause names this field is attached to its
    ''' events, and reattached whenever the field is assigned a new control.
    ''' </summary>
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents lblStichprobenumfang As System.Windows.Forms.Label
    Friend WithEvents NPBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Friend access makes these menu items reachable from any code in the same assembly, not only
    ''' from this form.
    ''' </summary>
    Friend WithEvents BildSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As ToolStripMenuItem
End Class
End Namespace
