' Holds a set of public, module-wide colors that start as UiDefaults.DefaultColor or white, plus a
' routine that outlines a rectangle with rounded corners on a Graphics surface. The routine works
' clockwise from the top-left, drawing a quarter arc at each corner and then the straight edge to
' the next corner.
Imports Geometry

Namespace Drawing.Borders
Module BorderRenderer

    ''' <summary>
    ''' These fields are shared, writable module state, so a value set by any caller stays in place
    ''' for every later reader.
    ''' </summary>
    Public PaletteColor01 As Color = UiDefaults.DefaultColor
    Public PaletteColor02 As Color = UiDefaults.DefaultColor
    Public PaletteColor03 As Color = UiDefaults.DefaultColor
    Public PaletteColor04 As Color = UiDefaults.DefaultColor
    Public PaletteColor05 As Color = UiDefaults.DefaultColor
    Public PaletteColor06 As Color = Color.White
    Public PaletteColor07 As Color = UiDefaults.DefaultColor
    Public PaletteColor08 As Color = UiDefaults.DefaultColor
    Public PaletteColor09 As Color = Color.White
    Public PaletteColor10 As Color = Color.White

    Public PaletteColor11 As Color = UiDefaults.DefaultColor
    Public PaletteColor12 As Color = UiDefaults.DefaultColor
    Public PaletteColor13 As Color = UiDefaults.DefaultColor
    Public PaletteColor14 As Color = Color.White
    Public PaletteColor15 As Color = UiDefaults.DefaultColor
    Public PaletteColor16 As Color = Color.White
    Public PaletteColor17 As Color = UiDefaults.DefaultColor
    Public PaletteColor18 As Color = UiDefaults.DefaultColor
    Public PaletteColor19 As Color = Color.White
    Public PaletteColor20 As Color = UiDefaults.DefaultColor
    Public PaletteColor21 As Color = UiDefaults.DefaultColor
    Public PaletteColor22 As Color = Color.White
    Public PaletteHighlightColor As Color = UiDefaults.DefaultColor
    ''' <summary>
    ''' The pe argument is cast to Graphics on every draw call, so passing any other type throws
    ''' InvalidCastException.
    ''' </summary>
    Sub DrawRoundedBorder(ByVal pe As Object, ByVal p As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal cornerdiameter As Integer, ByVal linecolor As Color)
        Dim drawpen As Pen  ' Create Brush
        Dim rectangle As RectangleF
        Dim rectangleCorner As RectangleF
        drawpen = New Pen(linecolor)
        cornerdiameter = 1
        rectangle = New RectangleF(p, y, width, height)
        rectangleCorner = New RectangleF(rectangle.Location, New SizeF(cornerdiameter, cornerdiameter))
        CType(pe, Graphics).DrawArc(drawpen, rectangleCorner, 180, 90)
        ' CInt rounds halves to even, so half of a diameter of 1 gives 0 and half of 3 gives 2.
        CType(pe, Graphics).DrawLine(drawpen, p + CInt(cornerdiameter / 2), y, (p + width) - CInt(cornerdiameter / 2), y)
        ' The one corner box is reused: X moves right, then Y moves down, then X moves back left,
        ' so these steps must stay in this order.
        rectangleCorner.X = rectangle.Right - cornerdiameter
        CType(pe, Graphics).DrawArc(drawpen, rectangleCorner, 270, 90)
        CType(pe, Graphics).DrawLine(drawpen, p + width, y + CInt(cornerdiameter / 2), p + width, (y + height) - CInt(cornerdiameter / 2))
        rectangleCorner.Y = rectangle.Bottom - cornerdiameter
        CType(pe, Graphics).DrawArc(drawpen, rectangleCorner, 0, 90)
        CType(pe, Graphics).DrawLine(drawpen, p + CInt(cornerdiameter / 2), y + height, (p + width) - CInt(cornerdiameter / 2), y + height)
        rectangleCorner.X = rectangle.Left
        CType(pe, Graphics).DrawArc(drawpen, rectangleCorner, 90, 90)
        CType(pe, Graphics).DrawLine(drawpen, p, y + CInt(cornerdiameter / 2), p, (y + height) - CInt(cornerdiameter / 2))
        ' The pen holds a GDI+ resource, so it is created and released on each call.
        drawpen.Dispose()
    End Sub
End Module
End Namespace
