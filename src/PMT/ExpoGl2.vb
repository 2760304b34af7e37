' Declares the designer half of a Windows Forms window: the menus, file dialogs, context menus,
' text boxes, labels, an error provider, two C1FlexGrid grids and two FlexChart charts with their
' sizers. It also holds private working fields, among them a file name, a stream reader, a loading
' flag and two axis scroll bars. The controls are only declared here, and handlers elsewhere in
' the class attach to them through WithEvents and Handles. Dispose releases the designer component
' container before the base form releases its own resources.
Imports System.IO
Imports System.Windows
Imports System.Drawing.Printing
Imports C1.Chart
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart
Imports C1.Win.Chart.Interaction


Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ExpoGl2
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field is Friend WithEvents, so Handles clauses in the other part of the class
    ''' can name it, and assigning a new instance moves those handlers from the old control to the
    ''' new one.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents YT As System.Windows.Forms.TextBox
    Friend WithEvents Value00TextBox As System.Windows.Forms.TextBox
    Friend WithEvents lblalpha As System.Windows.Forms.Label
    Friend WithEvents lblAchsenabschnitt As System.Windows.Forms.Label
    Friend WithEvents lblBeobachtungswert As System.Windows.Forms.Label
    Friend WithEvents Alpha As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Value10TextBox As System.Windows.Forms.TextBox
    Friend WithEvents lblSteigung As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BildSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' The grids and charts come from the ComponentOne libraries imported above, not from the
    ''' standard Windows Forms control set.
    ''' </summary>
    Friend WithEvents List1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents List2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart
    Friend WithEvents FlexChart2 As C1.Win.Chart.FlexChart
    Friend WithEvents C1Sizer2 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BinwidthPlusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BinwidthMinusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Inside a class, Dim declares a private field, so these fields are visible only to ExpoGl2's
    ''' own code; both integers start at 0.
    ''' </summary>
    Dim SelectedRowIndex, CurrentColumn As Integer
    Dim _binWidth As Single
    Dim _binCount As Integer
    Dim _currentLine As String
    ' Dateiname
    Dim DateiName As String
    Dim _chartTitle As String
    ''' <summary>
    ''' Boolean fields start as False until code in the class sets them.
    ''' </summary>
    Dim _isLoading As Boolean
    Dim _decimalPlaces As Integer
    ' Reader
    Dim _dataReader As System.IO.StreamReader
    Dim ist_geaendert As Boolean
    Dim _scrollStep As Single

    ''' <summary>
    ''' AxisScrollbar comes from the C1.Win.Chart.Interaction namespace, and both fields stay
    ''' Nothing until they are assigned.
    ''' </summary>
    Private _startScrollbar As AxisScrollbar
    Private _endScrollbar As AxisScrollbar
    Private _scaleOffset As Single

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit dispose, not during finalization, and only
        ' if it exists; a Nothing container skips the call instead of throwing.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        ' The base call runs on every path, so the form's window handle and child controls are
        ' released too.
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
