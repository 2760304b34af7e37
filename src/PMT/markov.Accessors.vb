Namespace PMT
Partial Public Class markov

    Friend Shared Function GetGlsys(ByVal target As Object) As Object
        Return DirectCast(target, markov).glsys
    End Function

    Friend Shared Function GetList2(ByVal target As Object) As Object
        Return DirectCast(target, markov).list2
    End Function

End Class
End Namespace
