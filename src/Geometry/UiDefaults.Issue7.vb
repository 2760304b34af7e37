Namespace Geometry
Partial Module UiDefaults
    ''' <summary>
    ''' The key of the screen that is open last (issue 7: ExpoGl1 writes it at load).
    ''' </summary>
    Public CurrentForm As String
    Public ActiveScreenKey As String
    Public SelectedFileName As String
    ''' <summary>
    ''' Stored start values of ExpoGl2's intercept and slope; empty means the form's own defaults.
    ''' </summary>
    Public BinZeroDefault As Object = ""
    Public BinOneDefault As Object = ""
    ''' <summary>
    ''' Resolution of saved chart pictures.
    ''' </summary>
    Public DefaultDpi As Integer = 96
    Public DefaultDpiY As Integer = 96
    Public CurrentFormName As String
    Public LastFileName As String
    ''' <summary>
    ''' Stored start values of Holt's intercept and slope; empty means the form's own defaults.
    ''' </summary>
    Public SavedB00 As Object = ""
    Public SavedB10 As Object = ""
End Module
End Namespace
