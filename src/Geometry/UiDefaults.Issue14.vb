Namespace Geometry
Partial Module UiDefaults
    ' Settings of the sequencing and scheduling screens (issue 14).
    Public UseColors As Boolean = True
    Public ImageResolutionX As Integer
    Public ImageResolutionY As Integer
    Public CurrentFilePath As String = ""
    Public TitleText As String = ""
    Public ResourceText As Object = ""
End Module
End Namespace
