Namespace PMT
Partial Class MainForm3
    Inherits System.Windows.Forms.Form

    Friend WithEvents _c1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents _tabControl As System.Windows.Forms.TabControl
    Friend WithEvents _tabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents _gridList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents _layoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _anzahlWerkstueckeLabel As System.Windows.Forms.Label
    Friend WithEvents _actionButton As System.Windows.Forms.Button
    Friend WithEvents _label1 As System.Windows.Forms.Label
    Friend WithEvents _nameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _machineNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _contextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _copyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _teXClipboardMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _excelSaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _printMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _openFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents _errorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents _contextMenuStrip4 As ContextMenuStrip
    Friend WithEvents _ganttSaveMenuItem As ToolStripMenuItem
    Friend WithEvents _ganttCopyMenuItem As ToolStripMenuItem
    Friend WithEvents _ganttPrintMenuItem As ToolStripMenuItem
    Friend WithEvents _separatorMenuItem1 As ToolStripSeparator
    Friend WithEvents _zoomInMenuItem As ToolStripMenuItem
    Friend WithEvents _zoomOutMenuItem As ToolStripMenuItem
    Friend WithEvents _saveFileDialog As SaveFileDialog
    Friend WithEvents _menuStrip As MenuStrip
    Friend WithEvents _fileMenuItem As ToolStripMenuItem
End Class
End Namespace
