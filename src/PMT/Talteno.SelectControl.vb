' Moves input focus to a control passed as a plain Object, through one shared helper on the form.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class Talteno
    Inherits System.Windows.Forms.Form

#Region "Eigenschaften"

#End Region

#Region "Konstruktor"

#End Region

#Region "Methoden"

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Friend Shared Sub SelectControl(control As Object)
        ' A non-Control argument makes the cast throw InvalidCastException; Nothing passes the
        ' cast but then fails when Select is called.
        CType(control, System.Windows.Forms.Control).Select()
    End Sub

#End Region

#Region "Events"
#End Region

#Region "Callbacks"

#End Region
End Class
End Namespace
