' Adds a method to the form's partial class that does nothing with its argument.
Namespace PMT
Partial Public Class RCPSPinventory
    Inherits Form

    ''' <summary>
    ''' NoInlining keeps each call as its own stack frame.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Public Sub bild3obsolet(AG As Integer)

    End Sub

End Class
End Namespace
