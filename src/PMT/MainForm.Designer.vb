Namespace PMT
Partial Class MainForm
    Inherits System.Windows.Forms.Form


    Friend WithEvents _sizer As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents _inputLayoutPanel As TableLayoutPanel
    Friend WithEvents _inputBox30 As TextBox
    Friend WithEvents _inputBox29 As TextBox
    Friend WithEvents _inputBox28 As TextBox
    Friend WithEvents _inputBox27 As TextBox
    Friend WithEvents _inputBox26 As TextBox
    Friend WithEvents _inputBox25 As TextBox
    Friend WithEvents _inputBox24 As TextBox
    Friend WithEvents _inputBox23 As TextBox
    Friend WithEvents _inputBox22 As TextBox
    Friend WithEvents _inputBox21 As TextBox
    Friend WithEvents _inputBox20 As TextBox
    Friend WithEvents _inputBox19 As TextBox
    Friend WithEvents _inputBox18 As TextBox
    Friend WithEvents _inputBox17 As TextBox
    Friend WithEvents _inputBox16 As TextBox
    Friend WithEvents _inputBox15 As TextBox
    Friend WithEvents _inputBox14 As TextBox
    Friend WithEvents _inputBox13 As TextBox
    Friend WithEvents _inputBox12 As TextBox
    Friend WithEvents _inputBox11 As TextBox
    Friend WithEvents _inputBox10 As TextBox
    Friend WithEvents _inputBox9 As TextBox
    Friend WithEvents _inputBox8 As TextBox
    Friend WithEvents _inputBox7 As TextBox
    Friend WithEvents _inputBox6 As TextBox
    Friend WithEvents _inputBox5 As TextBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents _inputBox3 As TextBox
    Friend WithEvents _inputBox2 As TextBox
    Friend WithEvents _meanProcessingTimeLabel As Label
    Friend WithEvents lblAnkunftswahrscheinlichkeit As Label
    Friend WithEvents _serverCountLabel As Label
    Friend WithEvents _inputBox1 As TextBox
    Friend WithEvents _mainLayoutPanel As TableLayoutPanel
    Friend WithEvents _stationCountLabel As Label
    Friend WithEvents _errorProvider As ErrorProvider
    Friend WithEvents _mainMenu As MenuStrip
    Friend WithEvents _exampleMenuItem As ToolStripMenuItem
    Friend WithEvents _example1MenuItem As ToolStripMenuItem
End Class
End Namespace
