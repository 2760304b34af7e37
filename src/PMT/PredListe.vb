' Wraps one settable list of integers, with no other logic.
Namespace PMT
Public Class PredListe
    ''' <summary>
    ''' Starts as Nothing until a caller assigns a list.
    ''' </summary>
    Public Property Vorgaenger As List(Of Integer)

End Class
End Namespace
