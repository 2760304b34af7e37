Namespace SystemInventory
Partial Friend NotInheritable Class BigNumberMath
    ''' <summary>
    ''' The configuration part of the confirmation code: one digit per flag, in the order given.
    ''' </summary>
    Friend Shared Function ComposeConfigString(ByVal a As Boolean, ByVal b As Boolean, ByVal c As Boolean, ByVal d As Boolean) As String
        Return String.Concat(If(a, "1", "0"), If(b, "1", "0"), If(c, "1", "0"), If(d, "1", "0"))
    End Function
End Class
End Namespace
