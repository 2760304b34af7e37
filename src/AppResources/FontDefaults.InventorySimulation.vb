Namespace AppResources
    ''' <summary>Values the (s,S) simulation keeps between runs.</summary>
    Partial Friend Module FontDefaults
        ''' <summary>The demand file last opened.</summary>
        Public LastFilePath As String = ""
        ''' <summary>Mean and standard deviation of the demand last typed.</summary>
        Public Evr As Single
        Public Svr As Single
    End Module
End Namespace
