Namespace Geometry
Partial Module UiDefaults
    ''' <summary>
    ''' The key of the screen that is open last (ExpoGl1 writes it at load).
    ''' </summary>
    Public CurrentForm As String
    Public ActiveScreenKey As String
    Public SelectedFileName As String
    ''' <summary>
    ''' Stored start values of ExpoGl2's intercept and slope; empty means the form's own defaults.
    ''' </summary>
    Public BinZeroDefault As Object = ""
    Public BinOneDefault As Object = ""
    Public CurrentFormName As String
    Public LastFileName As String
    ''' <summary>
    ''' Stored start values of Holt's intercept and slope; empty means the form's own defaults.
    ''' </summary>
    Public SavedB00 As Object = ""
    Public SavedB10 As Object = ""
    ''' <summary>
    ''' Winters: the method name of the screen open last, stored start level and trend (empty means
    ''' none), season length (4 or 12, anything else means 4), stored seasonal factors and start
    ''' values (indexes 1 to 12; a zero at index 1 means none are stored).
    ''' </summary>
    Public ActiveMethod As String
    Public InitialLevel As Object = ""
    Public InitialTrend As Object = ""
    Public SeasonLength As Integer
    Public SavedFactors As Object = New Single(12) {}
    Public StartValues(12) As Single
    ''' <summary>
    ''' Border colour of the flat buttons.
    ''' </summary>
    Public ButtonBorderColor As Object = Color.Gray
    ''' <summary>
    ''' ZeitReih: the screen key, the export and open file names, whether the options menu is
    ''' offered and input may have several columns, and the last results (trend line, season
    ''' length, seasonal factors, mean and standard deviation of the series).
    ''' </summary>
    Public CurrentView As String
    Public DefaultExportFile As String = ""
    Public LastOpenedFile As String = ""
    Public ShowOptions As Boolean
    Public MultiColumnInput As Boolean
    Public ChartMinimum As Single
    Public ChartAmplitude As Single
    Public Period As Integer
    Public SeasonFactors As Object = New Single(1000) {}
    Public SeriesMean As Single
    Public SeriesStandardDeviation As Single
End Module
End Namespace
