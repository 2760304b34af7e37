Namespace Geometry
Partial Module UiDefaults
    Public CurrentRow As Integer
End Module
End Namespace
