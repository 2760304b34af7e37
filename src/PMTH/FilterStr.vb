Namespace PMTH
    ''' <summary>
    ''' File filters of the save dialogs (Ablauf.8: the schedule file, the same filter its open dialog reads from the pool).
    ''' </summary>
    Friend Module FilterStr
        Friend ReadOnly Property PMTPOM As String
            Get
                Return CStr(StringResources.IndexLookup.GetString(25330))
            End Get
        End Property
    End Module
End Namespace
