' Declares the main window of the PMT namespace as a designer-generated partial form, which holds
' its controls, the private fields it keeps, and its cleanup. The controls include menus, context
' menus, file dialogs, an error provider, two C1FlexGrid grids, C1Sizer layouts, an AddFlow
' diagram and the text boxes and labels laid out in table panels. The private fields store counts,
' arrays, lists and object references for the form's state. Dispose frees the designer's component
' container before handing over to the base form.
Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm5
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, any handler bound with Handles moves to the
    ''' new object when a field is reassigned.
    ''' </summary>
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BildSpeichernImWMFFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents AddFlow1 As Lassalle.Flow.AddFlow
    Friend WithEvents C1Sizer2 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblAnzahlKnoten As System.Windows.Forms.Label
    Friend WithEvents NPbox As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' glsys and list1 are both C1FlexGrid grids and differ here only by name.
    ''' </summary>
    Friend WithEvents glsys As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents list1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents AddFlowSVGToolstripmenuitem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NKapBox As System.Windows.Forms.TextBox
    Friend WithEvents lblKapa As System.Windows.Forms.Label
    Friend WithEvents BeispieleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDepot As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenuStrip4 As System.Windows.Forms.ContextMenuStrip

    ''' <summary>
    ''' Integer fields start at zero, and the Object, String, List and array fields start as Nothing
    ''' until code assigns them.
    ''' </summary>
    Private _fleetSize As Integer
    Private _customerCount As Integer
    ''' <summary>
    ''' The bound 30 gives 31 elements, indices 0 through 30, allocated when the form is
    ''' constructed.
    ''' </summary>
    Private _bufferSecondary(30) As Integer
    Private _improvementCount As Integer
    ''' <summary>
    ''' Declared without a size, so it stays Nothing until an array is assigned.
    ''' </summary>
    Private _routeAssignment As Integer()
    Private _totalDemand As Integer
    Private _rowCount As Integer
    Private _currentNode As Integer
    Private _undoState As Object
    Private _redoState As Object
    Private _selectedNode As Object
    Private _hoveredNode As Object
    Private _dragSource As Object
    Private _dragTarget As Object
    Private _lastClickedItem As Object
    Private _tooltipItem As Object
    Private _pendingEdit As Object
    Private _lastResult As Object
    Private _isPrinted As Boolean
    Private _filePath As String
    Private _customers As List(Of VrpModel.Customer)
    Private _records As List(Of Routing.CellValue)
    ''' <summary>
    ''' A two-dimensional array, also Nothing until assigned.
    ''' </summary>
    Private _distanceMatrix As Double(,)
    Private _currentIteration As Integer
    Private _endIndex As Integer

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the component container
        ' throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone. The Nothing check covers the case where no container was ever created.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' The base call releases the window handle and the child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
