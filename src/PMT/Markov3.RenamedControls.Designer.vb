Namespace PMT
Partial Class Markov3
    Inherits System.Windows.Forms.Form

    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents EndeMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sizer As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents FirstTabPage As System.Windows.Forms.TabPage
    Friend WithEvents SecondTabPage As System.Windows.Forms.TabPage
    Friend WithEvents FirstGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents FirstProcessLabel As System.Windows.Forms.Label
    Friend WithEvents SecondGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SecondNpBox As System.Windows.Forms.TextBox
    Friend WithEvents FirstBufferLabel As System.Windows.Forms.Label
    Friend WithEvents ThirdGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SecondProcessLabel As System.Windows.Forms.Label
    Friend WithEvents FourthGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ThirdNpBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondBufferLabel As System.Windows.Forms.Label
    Friend WithEvents FifthGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ThirdProcessLabel As System.Windows.Forms.Label
    Friend WithEvents FirstButton As System.Windows.Forms.Button
    Friend WithEvents SecondContextMenu As System.Windows.Forms.ContextMenuStrip
End Class
End Namespace
