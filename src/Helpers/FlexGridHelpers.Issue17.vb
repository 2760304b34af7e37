Namespace Helpers
Partial Module FlexGridHelpers

#Region "String pool"
    Friend Function BoxInt(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function
#End Region

#Region "Grid"
    Friend Function GetStartSource(ByVal grid As Object) As Object
        Return grid.Rows
    End Function

    Friend Function GetEndSource(ByVal grid As Object) As Object
        Return grid.Cols
    End Function

    Friend Function GetRangeStart(ByVal rows As Object) As Integer
        Return rows.Count
    End Function

    Friend Function GetRangeEnd(ByVal cols As Object) As Integer
        Return cols.Count
    End Function
#End Region

End Module
End Namespace
