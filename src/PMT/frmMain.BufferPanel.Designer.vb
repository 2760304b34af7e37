Namespace PMT
Partial Class frmMain
    Inherits System.Windows.Forms.Form


    Friend WithEvents txtStationPropertiesCoefficientOfVariation As System.Windows.Forms.TextBox
    Friend WithEvents txtStationPropertiesServiceRate As System.Windows.Forms.TextBox
    Friend WithEvents btnStationPropertiesAcceptChanges As System.Windows.Forms.Button
    Friend WithEvents chkStationPropertiesControlStation As System.Windows.Forms.CheckBox
    Friend WithEvents pnlBufferProperties As System.Windows.Forms.Panel
    Friend WithEvents btnBufferPropertiesAcceptChanges As System.Windows.Forms.Button
    Friend WithEvents txtBufferPropertiesBufferSpaces As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkStationPropertiesAvailability As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtStationPropertiesCoefficientOfVariationOfRepairTime As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnSimulation As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuCalculation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSimulation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dlgPrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents prntDocument As System.Drawing.Printing.PrintDocument
End Class
End Namespace
