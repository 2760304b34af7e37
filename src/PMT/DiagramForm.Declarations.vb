' Declares the diagram form's state: a two-dimensional array of doubles with row and column
' counts, many integer counters and flags, a weight array and a grid cell range, plus a Dispose
' override that releases the component container.
Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DiagramForm
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer


    Private _values(,) As Double
    Private _rowCount As Integer
    Private _columnCount As Integer
    Private _pageIndex As Integer
    Private _selectedIndex As Integer
    Private _lastIndex As Integer
    Private _title As String
    Private _width As Integer

    Private _isDirty As Boolean
    Private _isEnabled As Boolean
    Private _isVisible As Boolean
    ''' <summary>
    ''' At class level, Dim declares a private field, so these flags have the same access as the
    ''' Private fields around them.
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


    ''' <summary>
    ''' Holds a cell range from the C1FlexGrid library.
    ''' </summary>
    Private _selection As C1.Win.C1FlexGrid.CellRange

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose, not from finalization, and
            ' AndAlso skips the call when no container was ever created.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base form's cleanup still runs even if disposing the
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
