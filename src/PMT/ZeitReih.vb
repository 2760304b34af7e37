' Holds the private state of the partial ZeitReih class: counts, indexes, scaling values, label
' texts, a file number and reader, a grid cell range and two chart axis scrollbars, all shared by
' every part of the class.
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports C1.C1Excel
Imports C1.Win.Chart
Imports C1.Chart
Imports C1.Util
Imports C1.Win.Chart.Interaction
Imports Lassalle.Flow

Namespace PMT
Partial Public Class ZeitReih

#Region "Diverse Variablen und Parameter"

    ''' <summary>
    ''' Visual Basic starts these numeric fields at zero and the Boolean flags at False.
    ''' </summary>
    Private WindowSize As Integer
    Private PointCount As Integer
    Private _seriesCount As Integer
    Private _startIndex As Integer
    Private ScrollOffset As Integer
    Private AxisMinimum As Single
    Private Amplitude As Single
    Private _selectedIndex As Integer
    Private _columnCount As Integer
    Private _rowCount As Integer
    Private _periodCount As Integer
    Private FileNumber As Integer
    Private _labelText As String
    Private _titleText As String
    Private _isLoaded As Boolean
    Private _currentPeriod As Integer
    Private IsExportPending As Boolean
    ''' <summary>
    ''' Like both scrollbar fields, the reader is Nothing until it is assigned.
    ''' </summary>
    Private _dataReader As System.IO.StreamReader
    Private _tempFileName As String
    Private _selectedRange As CellRange

    Private _rangeSelectorScrollbar As AxisScrollbar
    Private _secondaryScrollbar As AxisScrollbar
#End Region
End Class
End Namespace
