' Hides System.Drawing types behind Object parameters and returns: callers fill rectangles through
' a Graphics and Brush passed as Object, and get stock brushes back as Object.
Namespace PMT
Partial Public Class sqsimul
    Inherits System.Windows.Forms.Form

    Friend Shared Sub FillRectangleWithBrush(graphicsObject As Object, brushObject As Object, bounds As Rectangle)
        ' DirectCast does no conversion, so any argument that is not a Graphics or a Brush throws
        ' InvalidCastException.
        DirectCast(graphicsObject, Graphics).FillRectangle(DirectCast(brushObject, Brush), bounds)
    End Sub

    Friend Shared Function GetLightGreenBrush() As Object
        ' Stock brushes are shared, so callers must not dispose the returned object.
        Return Brushes.LightGreen
    End Function

    Friend Shared Function GetOrangeRedBrush() As Object
        Return Brushes.OrangeRed
    End Function
End Class
End Namespace
