Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ExportForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form is still disposed even if releasing the
        ' component container throws. Without it, the window handle and child controls would stay
        ' alive.
        Try
            ' Only an explicit Dispose call (disposing True) releases the contained components. On
            ' the finalizer path they may already have been collected. The container is Nothing
            ' when no component was ever registered, so the check avoids a NullReferenceException.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' The base call has to run last and on every path, because it tears down the controls
            ' and the handle after the form's own components are gone.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class attach to these controls. Assigning a new
    ''' instance moves the handlers to it, and assigning Nothing detaches them.
    ''' </summary>
    ''' <summary>
    ''' Both dialogs are kept for the life of the form and reused. Filter, FileName and
    ''' InitialDirectory from a previous use carry over unless they are set again before ShowDialog.
    ''' </summary>
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C1Sizer3 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents AddFlow2 As Lassalle.Flow.AddFlow
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddflowSpeichernImWMFFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Daten0 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Daten1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Daten2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents List1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents List20 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents List21 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Konstanten0 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Konstanten1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Konstanten2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart

    Private _rowIndex As Integer
    Private _columnIndex As Integer
    Private _pageIndex As Integer
    Private _sampleCount As Integer
    Private _stepCount As Integer
    Private _sourceText As String
    Private _lastIndex As Integer
    ''' <summary>
    ''' These flags start out False, and the Integer fields below start at 0, until code assigns
    ''' them.
    ''' </summary>
    Private _isChanged As Boolean
    Private _isValid As Boolean
    Private _isLoaded As Boolean
    Private _startIndex As Integer
    Private _endIndex As Integer
    Private _periodCount As Integer
    Private _partCount As Integer
    Private _totalCount As Integer
    Private _groupCount As Integer
    Private _rowCount As Integer
    Private _columnCount As Integer
    Private _offsetValue As Integer
    Private _rateValue As Integer
    Private _yearCount As Integer
    Private _monthCount As Integer
    Private _dayCount As Integer
    Private _hourCount As Integer
    Private _minuteCount As Integer
    Private _secondCount As Integer
    Private _firstIndex As Integer
    Private _lastRowIndex As Integer
    Private _firstColumnIndex As Integer
    Private _lastColumnIndex As Integer
    Private _sheetIndex As Integer
    Private _bookIndex As Integer
    Private _tableIndex As Integer
    Private _figureIndex As Integer
    Private _chartIndex As Integer
    Private _seriesIndex As Integer
    Private _valueVector() As Double
    Private _filePath As String
    Private _selectionRange As C1.Win.C1FlexGrid.CellRange
End Class
End Namespace
