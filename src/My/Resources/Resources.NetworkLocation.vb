Namespace My.Resources
    Partial Friend Module Resources
        '''<summary>
        '''  Texts of the supply network planning forms' file jobs (DiagramForm, ExportForm); Nothing
        '''  while the resource file holds none.
        '''</summary>
        Friend ReadOnly Property t1() As String
            Get
                Return ResourceManager.GetString("t1", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Err5() As String
            Get
                Return ResourceManager.GetString("Err5", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Dateiname() As String
            Get
                Return ResourceManager.GetString("Dateiname", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
