' Declares the form's instance state and its disposal. Dispose frees the designer's component
' container before handing off to the base Form. WithEvents fields hold the form's controls:
' context menu items, three FlexGrid grids, a FlexChart, a sizer, group boxes, labels and text
' boxes. Private fields hold counters, indexes, sums, Double arrays, a grid cell style and range,
' and a path string.
Option Explicit On
Imports C1.Chart
Imports C1.Win.C1FlexGrid


Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DDLTFALT
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True; the container may be
        ' Nothing if none were ever created, hence the check.
        If disposing Then
            If _components IsNot Nothing Then
                _components.Dispose()
            End If
        End If
        ' The base cleanup runs whether or not disposing is True, and it comes after the container
        ' is released.
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers bind to these controls with Handles clauses.
    ''' </summary>
    Friend WithEvents BildSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents List1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents C1Sizer2 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents lblSumPD As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents fgProbL As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtSumL As System.Windows.Forms.TextBox
    Friend WithEvents LblSumPL As System.Windows.Forms.Label
    Friend WithEvents txtSumD As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents fgProb As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefizitberechnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' These fields start at 0, and the arrays start as Nothing until they are sized.
    ''' </summary>
    Private CurrentStep As Integer
    Private _inputCount As Integer
    Private ElementCount As Integer
    Private MaxIndex As Integer
    Private _iterationCount As Integer
    Private _demandProbabilities() As Double
    Private _lastRowIndex As Integer
    Private _columnIndex As Integer
    Private _sumPD As Double
    Private _sumPL As Double
    Private _sumTotal As Double
    ''' <summary>
    ''' This rectangular matrix has no bounds yet and must be ReDim'd before any element is indexed.
    ''' </summary>
    Private _probabilityMatrix(,) As Double
    Private _lastRow As Integer
    Private _lastColumn As Integer
    Private Offsets() As Integer
    Private Factors() As Double
    Private LimitIndex As Integer
    Private _exportPath As String

    Private Totals() As Double
    Private Accumulated() As Double

    Private _headerCellStyle As CellStyle
    Private SummaryRange As CellRange
    ''' <summary>
    ''' This field is a 64-bit Long, unlike the Integer counters above.
    ''' </summary>
    Private ActiveMode As Long
#Region "Vorladen Beispiele"

#End Region

End Class
End Namespace
