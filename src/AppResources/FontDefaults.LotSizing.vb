Namespace AppResources
    ''' <summary>Values the lot-sizing screens share.</summary>
    Partial Friend Module FontDefaults
        ''' <summary>Line break between the parts of a message box text.</summary>
        Public MessageSeparator As String = vbCrLf
    End Module
End Namespace
