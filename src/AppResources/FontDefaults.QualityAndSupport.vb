Namespace AppResources
    Partial Friend Module FontDefaults
        ''' <summary>
        ''' The sampling plan (c, n) that NCForm found last; QualKon takes it over.
        ''' </summary>
        Public AcceptanceNumber As Integer
        Public SampleSize As Integer
    End Module
End Namespace
