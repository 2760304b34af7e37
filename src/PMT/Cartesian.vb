' Groups three untyped (Object) coordinates, x, y and z, all set by the constructor.
Imports C1.Win.C1FlexGrid
Imports C1.Win.FlexChart

Namespace PMT
Public Class Cartesian
    Public x
    Public y
    Public z
    Sub New(x, y, z)
        Me.x = x
        Me.y = y
        Me.z = z
    End Sub
End Class
End Namespace
