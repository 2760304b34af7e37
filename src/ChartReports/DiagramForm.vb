Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DiagramForm
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents Beispiel1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddFlow1 As Lassalle.Flow.AddFlow
    Friend WithEvents Beispiel5ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BildSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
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

    ''' <summary>
    ''' Arrays declared without bounds are Nothing until sized with ReDim or assigned, so indexing
    ''' them first throws NullReferenceException.
    ''' </summary>
    Private _values(,) As Double
    Private _sampleValues(,) As Double
    Private _rowCount As Integer
    Private _columnCount As Integer
    Private _pageIndex As Integer
    Private _selectedIndex As Integer
    Private _lastIndex As Integer
    Private _backupRow() As Integer
    Private _firstCounts() As Integer
    Private _levels() As Integer
    Private _basicIndices() As Integer
    Private _fourthCounts() As Integer
    Private _title As String
    Private _width As Integer
    Private LayerCount As Integer
    Private ItemLimit As Integer
    Private ColumnCount As Integer
    ''' <summary>
    ''' Single keeps about seven significant digits, so a Double stored in these arrays is rounded.
    ''' </summary>
    Private BlockValues(,,) As Single
    Private BandValues(,) As Single
    Private ChannelValues(,) As Single
    Private Gains(,) As Single
    Private CellSamples(,,) As Single
    Private EdgeValues(,) As Single
    Private MarginValues(,) As Single
    Private PhaseValues(,) As Single
    Private Deviations(,) As Single
    Private Thresholds() As Single
    Private TiltValues(,) As Single
    Private Coefficients(,) As Single
    Private GainValues(,) As Single
    Private Volumes(,,) As Single

    Private _cubeWeights(,,) As Single
    Private HasOverride As Boolean
    Private _isDirty As Boolean
    Private _isEnabled As Boolean
    Private _isVisible As Boolean
    ''' <summary>
    ''' Dim at class level declares a Private field, so these three have the same access as the
    ''' Private fields above.
    ''' </summary>
    Dim _isRunning As Boolean
    Dim _isValid As Boolean
    Dim _isSelected As Boolean

    Private _cycleCount As Integer
    Private _stepCount As Integer
    Private _stageCount As Integer
    Private _sampleCount As Integer
    Private _dataOffset As Integer
    Private _levelCount As Integer
    Private _groupCount As Integer
    Private _rowOffset As Integer
    Private _columnOffset As Integer
    Private _maxValue As Integer
    Private _startIndex As Integer
    Private _endIndex As Integer
    Private _zoomLevel As Integer
    Private _digitCount As Integer
    Private _precision As Integer
    Private _scaleIndex As Integer
    Private _sliceCount As Integer
    Private _binCount As Integer
    Private _lineCount As Integer
    Private _markerCount As Integer
    Private _seriesCount As Integer
    Private _pointCount As Integer
    Private _barCount As Integer
    Private _gridCount As Integer
    Private _frameCount As Integer
    Private _cellCount As Integer
    Private _weights() As Double

    Private SelectedFilePath As String

    ''' <summary>
    ''' Holds the grid range last chosen, apart from the grid's own current selection.
    ''' </summary>
    Private _selection As C1.Win.C1FlexGrid.CellRange

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Owned components are disposed only on an explicit Dispose call. When disposing is
            ' False, the call comes from the finalizer, and other managed objects may already be
            ' finalized. _components stays Nothing when the designer registered no components.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form still releases its window handle and child controls
            ' when disposing the component container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
