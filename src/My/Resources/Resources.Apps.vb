Namespace My.Resources
    Partial Friend Module Resources
        '''<summary>
        '''  The program's icon; Nothing while the resource file holds no image.
        '''</summary>
        Friend ReadOnly Property Apps() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Apps", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
