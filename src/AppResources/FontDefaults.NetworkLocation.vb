Namespace AppResources
    Partial Friend Module FontDefaults
        ''' <summary>
        ''' The size, in pixels, of the chart picture the line balancing screen (flabgl) saves and
        ''' copies.
        ''' </summary>
        Public Width As Integer = 800
        Public Height As Integer = 600
    End Module
End Namespace
