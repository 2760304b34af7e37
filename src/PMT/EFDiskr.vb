' Designer half of a Windows Forms form, which releases the designer's component container on
' disposal and declares menu items plus grid-style, range and numeric fields for the form's other
' code.
Imports C1.Win.Chart
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow
Imports System.Math
Imports System.Management

Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class EFDiskr
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only Dispose(True) releases the container; a finalizer call skips managed components.
        If disposing Then
            ' _components stays Nothing when no components were created, so the check avoids a
            ' null reference.
            If Not (_components Is Nothing) Then
                _components.Dispose()
            End If
        End If
        ' Base disposal runs in both cases, after the components.
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these items' events.
    ''' </summary>
    Friend WithEvents BildSpeichernMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KopierenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' No initializers, so numbers start at zero and arrays at Nothing until sized.
    ''' </summary>
    Dim PeriodCount As Integer
    Dim Forecasts() As Single
    Dim ServiceRate As Single
    Dim MeanDemand As Single
    Dim DemandDeviation As Single
    Dim PeriodIndex As Integer
    Dim RowCount As Integer
    Dim ColumnCount As Integer
    Dim _selectedIndex As Integer
    Dim _cellStyle As CellStyle 'Cellenformate
    Dim SelectedRange As C1.Win.C1FlexGrid.CellRange 'Zellenbereich
    Dim _maxIndex As Integer
    Private OrderQuantities() As Double
    Private StockLevels() As Double
    Private LeadTimes() As Double

End Class
End Namespace
