' Nests a private class with two public integer fields.
Namespace PMT
    Partial Public Class POMGantt
        Inherits UserControl

        Partial Private Class ResourceCursor
            Public Count2 As Integer
            ''' <summary>
            ''' Brackets let reserved word End serve as a field name.
            ''' </summary>
            Public [End] As Integer
        End Class

    End Class
End Namespace
