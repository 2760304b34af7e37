Namespace PMT
Partial Class Optionen
	Inherits System.Windows.Forms.Form

	Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
	Friend WithEvents OK_Button As Button
	Friend WithEvents Cancel_Button As Button
	Private WithEvents RadioButton1 As RadioButton
	Private WithEvents RadioButton2 As RadioButton
	Private WithEvents RadioButton3 As RadioButton
	Private WithEvents RadioButton4 As RadioButton
	Private WithEvents RadioButton5 As RadioButton
	Friend WithEvents TabPage1 As TabPage
	Friend WithEvents GroupBox2 As GroupBox
	Private WithEvents rbSkalierungNein As RadioButton
	Private WithEvents rbSkalierungJa As RadioButton
	Friend WithEvents GroupBox1 As GroupBox
	Private WithEvents groupBox4 As GroupBox
	Private WithEvents label4 As Label
	Private WithEvents tbHeight As TextBox
	Private WithEvents label3 As Label
	Private WithEvents tbWidth As TextBox
	Private WithEvents label2 As Label
	Private WithEvents tbLeft As TextBox
	Private WithEvents label1 As Label
	Private WithEvents tbTop As TextBox
	Private WithEvents gbScale As GroupBox
	Private WithEvents rbFit As RadioButton
	Private WithEvents rbWidth As RadioButton
End Class
End Namespace
