Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SSSimul
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Select Case True
            Case disposing
                If Not (_components Is Nothing) Then
                    _components.Dispose()
                End If
        End Select
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents NachfrageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DiskreteVerteilungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NormalverteilungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GammaverteilungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExterneDateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphikToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AvgPhys As System.Windows.Forms.TextBox
    Friend WithEvents txtalphazyk As System.Windows.Forms.TextBox
    Friend WithEvents txtalphareal As System.Windows.Forms.TextBox
    Friend WithEvents SERV As System.Windows.Forms.TextBox
    Friend WithEvents KumF As System.Windows.Forms.TextBox
    Friend WithEvents lblR2Nachfrage As System.Windows.Forms.Label
    Friend WithEvents lblR2Fehlmenge As System.Windows.Forms.Label
    Friend WithEvents lblR2beta As System.Windows.Forms.Label
    Friend WithEvents lblR2aper As System.Windows.Forms.Label
    Friend WithEvents lblR2azyk As System.Windows.Forms.Label
    Friend WithEvents lblR2NettoBestand As System.Windows.Forms.Label
    Friend WithEvents KumN As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AktIP As System.Windows.Forms.TextBox
    Friend WithEvents AktON As System.Windows.Forms.TextBox
    Friend WithEvents AktR As System.Windows.Forms.TextBox
    Friend WithEvents AktP As System.Windows.Forms.TextBox
    Friend WithEvents AktZ As System.Windows.Forms.TextBox
    Friend WithEvents lblRNachfrage As System.Windows.Forms.Label
    Friend WithEvents lblRZugang As System.Windows.Forms.Label
    Friend WithEvents lblRPhysisch As System.Windows.Forms.Label
    Friend WithEvents lblRFehlbestand As System.Windows.Forms.Label
    Friend WithEvents lblRBestellt As System.Windows.Forms.Label
    Friend WithEvents lblRDisponibel As System.Windows.Forms.Label
    Friend WithEvents AktN As System.Windows.Forms.TextBox
    Friend WithEvents Meldung As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSumPL As System.Windows.Forms.Label
    Friend WithEvents txtSumL As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSumPD As System.Windows.Forms.Label
    Friend WithEvents txtSumD As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblVerzoegerung As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Bpunkt As System.Windows.Forms.TextBox
    Friend WithEvents BNiveau As System.Windows.Forms.TextBox
    Friend WithEvents lblBestellNiveau As System.Windows.Forms.Label
    Friend WithEvents lblBestellpunkt As System.Windows.Forms.Label
    Friend WithEvents ML As System.Windows.Forms.TextBox
    Friend WithEvents lblAnzWBZ As System.Windows.Forms.Label
    Friend WithEvents chkAutomatisch As System.Windows.Forms.CheckBox
    Friend WithEvents Text1 As System.Windows.Forms.TextBox
    Friend WithEvents lblEvonD As System.Windows.Forms.Label
    Friend WithEvents lblSigmaD As System.Windows.Forms.Label
    Friend WithEvents EvR As System.Windows.Forms.TextBox
    Friend WithEvents SvR As System.Windows.Forms.TextBox
    Friend WithEvents MR As System.Windows.Forms.TextBox
    Friend WithEvents lblAnzNachfrage As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BildSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fgProb As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents fgProbL As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart

    Private _baseValue As Single
    Private _floatValue2 As Single
    Private _floatValue3 As Single
    Private _floatValue4 As Single
    Private _floatValue5 As Single
    Private _floatValue6 As Single
    Private _floatValue7 As Single
    Private _floatValue8 As Single
    Private _elapsedTicks As Long
    Private _intValue1 As Integer
    Private _intValue2 As Integer
    Private _intValue3 As Integer
    Private _intValue4 As Integer
    Private _floatValue9 As Single
    Private _floatValue10 As Single
    Private _intValue5 As Integer
    Private _bufferSize As Integer
    Private _stringValue1 As String
    Private _stringValue2 As String
    Private _stringValue3 As String
    Private _boolValue1 As Boolean
    Private _intValue7 As Integer
    Private _boolValue2 As Boolean
    Private _floatValue11 As Single
    Private _floatValue12 As Single
    Private _floatValue13 As Single
    Private _intValue8 As Integer
    Private _doubleArray1() As Double
    Private _doubleArray2() As Double
    Private _doubleArray3() As Double
    Private _doubleArray4() As Double
End Class
End Namespace
