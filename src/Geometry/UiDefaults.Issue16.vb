Namespace Geometry
Partial Module UiDefaults
    ''' <summary>
    ''' Title and file path of the data file a screen last opened (TRPROB), the screen's own title
    ''' text, and the row index the transportation problem's penalty step is working on.
    ''' </summary>
    Public CurrentFilePath As String = ""
    Public TitleText As String = ""
    Public CurrentTitle As String = ""
    Public CurrentRow As Integer
End Module
End Namespace
