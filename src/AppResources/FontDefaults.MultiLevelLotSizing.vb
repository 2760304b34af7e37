Namespace AppResources
    ''' <summary>Values the capacitated lot-sizing screen shares.</summary>
    Partial Friend Module FontDefaults
        ''' <summary>Number of periods of the last ABCLOT problem.</summary>
        Public ColumnCount As Integer
    End Module
End Namespace
