Namespace Geometry
Partial Module UiDefaults
    ''' <summary>
    ''' The text MultRegression's layout reads from the string pool on opening.
    ''' </summary>
    Public StartupText As Object
End Module
End Namespace
