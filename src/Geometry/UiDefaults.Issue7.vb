Namespace Geometry
Partial Module UiDefaults
    ''' <summary>
    ''' The key of the screen that is open last (issue 7: ExpoGl1 writes it at load).
    ''' </summary>
    Public CurrentForm As String
End Module
End Namespace
