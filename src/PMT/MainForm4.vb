' Holds only the form's private state: one- and two-dimensional integer tables, single-precision
' arrays and scalars, string label arrays, counters, column positions and Boolean flags, all
' keeping their .NET defaults until other members of the partial class assign them.
Imports C1.Win.C1FlexGrid
Imports System.Text
Imports System.Resources
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports Lassalle.Flow
Imports System.Management

Namespace PMT
Partial Public Class MainForm4

    ''' <summary>
    ''' Array fields declared without bounds start as Nothing, so indexing CellValues or any similar
    ''' array before it is created with New or ReDim throws a NullReferenceException.
    ''' </summary>
    Private CellValues As Integer(,)
    Private ColumnWidths As Integer()
    Private RowValues As Integer()
    Private _cellValues2 As Integer(,)
    Private _siteCount As Integer
    Private _cellValues As Integer(,)
    Private ColumnValues As Integer()
    Private ColumnIndices As Integer()
    Private _labels As String()
    Private _columnLabels As String()
    Private _keyNames As String()
    Private _demandLabels As String()
    Private ColumnWidths2 As Integer()
    Private _flags As Integer()
    Private FirstPassDone As Integer
    Private _grid As Integer(,)
    Private _colorTable As Integer(,)
    Private HeaderColumn As Integer
    Private LastColumn As Integer
    Private DataStartColumn As Integer
    Private KeyColumn As Integer
    Private _captionTexts As String()
    Private _columnLabels2 As String()
    Private _backupValues As Integer()
    Private _columnValues As Integer()
    Private _optionFlag As Boolean
    Private Categories As Integer()
    ''' <summary>
    ''' IsLoaded, HasErrors and _optionFlag start False when the form object is constructed.
    ''' </summary>
    Private IsLoaded As Boolean
    Private _captionFontSize As Single
    Private _maxIndex As Integer
    Private _limitY As Integer
    Private BaseOffset As Integer
    Private _rowCount As Integer
    Private _columnCount As Integer
    Private TotalRowCount As Integer
    Private TotalColumnCount As Integer
    Private _maxColumn As Integer
    Private _counter As Integer
    Private HasErrors As Boolean
    Private _indexValues As Integer()
    Private _sortValues As Integer()
    Private _bitmapData As Integer()
    Private _currentIndex As Integer
    Private _rowIndex As Integer
    Private _columnIndex As Integer
    Private _columnIndex2 As Integer
    Private _columnIndex3 As Integer
    Private _currentRow As Integer
    ''' <summary>
    ''' Single fields start at 0.0, so dividing by _scaleFactor or _baseScale before they are
    ''' assigned gives Infinity or NaN rather than an exception.
    ''' </summary>
    Private _scaleFactor As Single
    Private _threshold As Single
    Private _gapTolerance As Single
    Private _weightFactor As Single
    Private _lowerBounds As Single()
    Private _bottomEdges As Single()
    Private _angleValues As Single()
    Private _buffer As Single()
    Private _precision As Integer
    Private _minDistance As Single
    Private _baseScale As Single
    ''' <summary>
    ''' FilePath starts as Nothing; String instance methods called on it before assignment throw,
    ''' while VB's &amp; operator and Len treat Nothing as an empty string.
    ''' </summary>
    Private FilePath As String
    Private _nodeSize As Single
    Private _margin As Single
    Private _currentLevel As Single
    Private _maxX As Single
    Private _minY As Single
    Private _maxY As Single

End Class
End Namespace
