Namespace AppResources
    Partial Friend Module FontDefaults
        ' Text lines the kanban screen builds for its station list.
        Public LineText As Object = ""
        Public RowText As Object = ""
    End Module
End Namespace
