Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Optionen
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents rbSkalierungNein As RadioButton
    Friend WithEvents rbSkalierungJa As RadioButton
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents groupBox4 As GroupBox
    Friend WithEvents label4 As Label
    Friend WithEvents tbHeight As TextBox
    Friend WithEvents label3 As Label
    Friend WithEvents tbWidth As TextBox
    Friend WithEvents label2 As Label
    Friend WithEvents tbLeft As TextBox
    Friend WithEvents label1 As Label
    Friend WithEvents tbTop As TextBox
    Friend WithEvents gbScale As GroupBox
    Friend WithEvents rbFit As RadioButton
    Friend WithEvents rbWidth As RadioButton
    Friend WithEvents rbHeight As RadioButton
    Friend WithEvents rbMax As RadioButton
    Friend WithEvents rbNone As RadioButton
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents RadioTabulator As RadioButton
    Friend WithEvents RadioSemikolon As RadioButton
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents txtMenuFontsize As TextBox
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents txtRibbonFontsize As TextBox
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents txtTooltipFontsize As TextBox
    Friend WithEvents GroupOptimierung As GroupBox
    Friend WithEvents lblPythonTime As Label
    Friend WithEvents tbPythonCPU As TextBox
    Friend WithEvents chkOPL As CheckBox
    Friend WithEvents chkAMPL As CheckBox
    Friend WithEvents lblPythonHinweis As Label
    Friend WithEvents tbSVG As TextBox
    Friend WithEvents lblSVGfaktor As Label
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents chkHilfeSeiten As CheckBox
    Friend WithEvents chkGAMS As CheckBox
    Friend WithEvents CB_Tilecolor As ComboBox
    Friend WithEvents GroupBox9 As GroupBox
    Friend WithEvents OptionenGanttCheckBox As CheckBox
    Friend WithEvents lblFarbTest As Label
End Class
End Namespace
