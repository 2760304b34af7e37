Namespace My.Resources
    Partial Friend Module Resources
        '''<summary>
        '''  Version texts of the Gantt control (VersionInfo); Nothing while the resource file holds none.
        '''</summary>
        Friend ReadOnly Property RevisionDate() As String
            Get
                Return ResourceManager.GetString("RevisionDate", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property RevisionNumber() As String
            Get
                Return ResourceManager.GetString("RevisionNumber", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property JPMAssemblyProduct() As String
            Get
                Return ResourceManager.GetString("JPMAssemblyProduct", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property M_V_() As String
            Get
                Return ResourceManager.GetString("M_V_", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
