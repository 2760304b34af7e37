' Declares the designer-side part of a Windows Forms form: it disposes the form's component
' container and declares its controls (text boxes, two C1FlexGrid grids, two FlexChart charts,
' menu items, context menus, file dialogs and an error provider). It also holds form-level numeric
' state, a grid cell style and a file name.
Imports C1.Win.C1FlexGrid

Namespace PMT

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class StockPolicyForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True, meaning Dispose() was
        ' called rather than finalization; _components stays Nothing if no designer components
        ' exist, hence the check.
        If disposing Then
            If Not (_components Is Nothing) Then
                _components.Dispose()
            End If
        End If
        ' The base call runs in every case, so the form's own handle and child controls are
        ' released even when _components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach through Handles clauses, and Friend exposes the
    ''' controls to other code in the same assembly.
    ''' </summary>
    Friend WithEvents EvL As System.Windows.Forms.TextBox
    Friend WithEvents SvR As System.Windows.Forms.TextBox
    Friend WithEvents EvR As System.Windows.Forms.TextBox
    Friend WithEvents EndMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrderQuantityTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ReorderPointTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SaveBuildMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyBuildMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintBuildMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteTeXMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelSaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents list2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents list1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart
    Friend WithEvents FlexChart2 As C1.Win.Chart.FlexChart
    Friend WithEvents FileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    ''' <summary>
    ''' Dim at class level makes these fields Private, so their values persist across event calls
    ''' for the form's lifetime.
    ''' </summary>
    Dim _flowState As Integer, _rowCount As Integer
    Dim _demand As Single, ValueOne As Single, ValueTwo As Single, ValueThree As Single, ValueFour As Single, ValueFive As Single, ValueSix As Single
    Dim _startDensity As Double
    Dim _orderQuantity As Single, _safetyStock As Single, _cycleStock As Single, _strike As Single, ValueSeven As Single, ValueEight As Single, _defaultGap As Single, _chartWidth As Single, _unitPrice As Single
    Dim _elapsedTicks As Long, _scale As Single, ParseMode As Integer
    ''' <summary>
    ''' CellStyle resolves through the C1FlexGrid import, and the field stays Nothing until
    ''' assigned.
    ''' </summary>
    Dim _highlightStyle As CellStyle, _currentFileName As String
End Class
End Namespace
