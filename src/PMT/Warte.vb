' Holds the designer half of the Warte form: the controls it contains, the numeric and text state
' kept between calls, and its Dispose override. Every private field here is shared by all members
' of the partial class and keeps its value until reassigned. Dispose first frees the component
' container and then always hands on to the base form.
Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Warte
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing a component throws, so the form
        ' still releases its own resources.
        Try
            ' Components are disposed only on an explicit Dispose (disposing True), and the
            ' Nothing check skips the call when no container was created.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new instance to a
    ''' field moves those handlers to that instance.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblMaximalAnzahlKunden As System.Windows.Forms.Label
    Friend WithEvents MaximalCustomerCount As System.Windows.Forms.TextBox
    Friend WithEvents lblAnzahlParallelerServer As System.Windows.Forms.Label
    Friend WithEvents ServerCount As System.Windows.Forms.TextBox
    Friend WithEvents lblAnkunftsrate As System.Windows.Forms.Label
    Friend WithEvents lblBedienrate As System.Windows.Forms.Label
    Friend WithEvents lblVarianzderBedienzeit As System.Windows.Forms.Label
    Friend WithEvents meblambda As System.Windows.Forms.TextBox
    Friend WithEvents mebmue As System.Windows.Forms.TextBox
    Friend WithEvents mebvart As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Option4 As System.Windows.Forms.RadioButton
    Friend WithEvents Option3 As System.Windows.Forms.RadioButton
    Friend WithEvents Option2 As System.Windows.Forms.RadioButton
    Friend WithEvents Option1 As System.Windows.Forms.RadioButton
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BildSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents list2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents list1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel

    ''' <summary>
    ''' Integer fields start at 0 and are separate from the text in the boxes above, so their values
    ''' change only when code assigns them.
    ''' </summary>
    Private _serverCountValue As Integer
    Private _sampleIndex As Integer

    ''' <summary>
    ''' Single holds about seven significant digits, e.g. 1/3 is stored as 0.3333333, so sums built
    ''' up in these fields can drift in their last digits.
    ''' </summary>
    Private _fraction As System.Single
    Private _averageValue As System.Single
    Private _normalizedValue As System.Single
    Private _deltaTotal As System.Single
    Private _difference As System.Single
    Private _accumulator As System.Single
    Private _responseTimeValue As System.Single
    Private _minWaitTime As System.Single
    Private _maxWaitTime As System.Single
    Private _meanServiceTime As System.Single

    ''' <summary>
    ''' As a Single, _maxIterations holds whole numbers exactly only up to 16,777,216 (2^24).
    ''' </summary>
    Private _maxIterations As Single
    Private _arrivalSpread As Single
    Private _confidenceWidth As Single

    ''' <summary>
    ''' _statusText starts as Nothing, and VB's = comparison treats Nothing as equal to "".
    ''' </summary>
    Private _statusText As System.String
    Private _selectedOption As System.Int32

End Class
End Namespace
