Namespace AppResources
    ''' <summary>Values the lot-sizing screens (issue 8) share.</summary>
    Partial Friend Module FontDefaults
        ''' <summary>Line break between the parts of a message box text.</summary>
        Public MessageSeparator As String = vbCrLf
    End Module
End Namespace
