Namespace My.Resources
    '''<summary>
    '''  The texts FootPrint reads (separator, adapter label, number format) come from the
    '''  program's resource file; Nothing while the resource file holds none.
    '''</summary>
    Friend Module Resource
        Friend ReadOnly Property UK() As String
            Get
                Return Resources.ResourceManager.GetString("UK", Resources.Culture)
            End Get
        End Property
        Friend ReadOnly Property Network() As String
            Get
                Return Resources.ResourceManager.GetString("Network", Resources.Culture)
            End Get
        End Property
        Friend ReadOnly Property DECIMAL_8() As String
            Get
                Return Resources.ResourceManager.GetString("DECIMAL_8", Resources.Culture)
            End Get
        End Property
    End Module
End Namespace
