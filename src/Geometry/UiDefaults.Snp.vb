Namespace Geometry
Partial Module UiDefaults
    ''' <summary>
    ''' The key of the module whose form is open (ExportForm, two-stage planning, writes it at load).
    ''' </summary>
    Public CurrentModule As String
End Module
End Namespace
