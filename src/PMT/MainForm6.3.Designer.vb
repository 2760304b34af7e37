Namespace PMT
Partial Class MainForm6
    Inherits System.Windows.Forms.Form

    Friend WithEvents ZeichenVerkleinernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Public WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Public WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Public WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Public WithEvents list2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ergeb As System.Windows.Forms.Label
    Friend WithEvents glsys As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Public WithEvents AddFlow1 As Lassalle.Flow.AddFlow
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lblAnzahlArbeitsgaenge As System.Windows.Forms.Label
    Public WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Public WithEvents ContextMenuStrip4 As System.Windows.Forms.ContextMenuStrip
    Public WithEvents PomGantt1 As POMGantt
    Friend WithEvents AddflowKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddflowKnotenVergrößern As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowKnotenVerkleinern As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowKnotenGroesse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NetzplanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FrühestmöglichToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpätestzulässigToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeidesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents afSVGToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowSpeichernImWMFFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
