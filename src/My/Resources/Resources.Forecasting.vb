Namespace My.Resources
    Partial Friend Module Resources
        '''<summary>
        '''  The help file of Winters; Nothing while the resource file holds no such string.
        '''</summary>
        Friend ReadOnly Property Winters_Start() As String
            Get
                Return ResourceManager.GetString("Winters_Start", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
