' Enumerations of the AddFlow stand-in. Only the member names that src/ uses are certain; the
' numeric values are the stand-in's choice, made so that the numbers the code casts
' (CType(n, ...)) give a sensible look. See README.md for the reasoning.

Namespace Global.Lassalle.Flow

    ''' <summary>Outline family of a node or caption. CType(1, ShapeFamily) is a rectangle.</summary>
    Public Enum ShapeFamily
        ''' <summary>The outline is given by Shape.Style.</summary>
        Shape = 0
        Rectangle = 1
        Ellipse = 2
        RoundedRectangle = 3
        ''' <summary>Drawn as a hexagon.</summary>
        Polygon = 4
    End Enum

    ''' <summary>Predefined outline used when the family is ShapeFamily.Shape (old API: Shape.Style).</summary>
    Public Enum ShapeStyle
        Rectangle = 0
        RoundRect = 1
        Ellipse = 2
        Diamond = 3
        Hexagon = 4
        Triangle = 5
    End Enum

    ''' <summary>How a link is drawn through its points. Line ignores the bend points.</summary>
    Public Enum LineStyle
        Polyline = 0
        Line = 1
        Spline = 2
    End Enum

    ''' <summary>Background of a link text: Opaque paints the control's back colour behind it.</summary>
    Public Enum BackMode
        Transparent = 0
        Opaque = 1
    End Enum

    ''' <summary>How the grid is drawn (when AddFlow.GridDraw is True).</summary>
    Public Enum GridStyle
        Dots = 0
        DottedLines = 1
        Lines = 2
    End Enum

    ''' <summary>Where a node's text is placed inside the node.</summary>
    Public Enum TextPosition
        CenterCenter = 0
        CenterTop = 1
        CenterBottom = 2
        LeftCenter = 3
        RightCenter = 4
        LeftTop = 5
        RightTop = 6
        LeftBottom = 7
        RightBottom = 8
    End Enum

    ''' <summary>Scroll bar policy. Kept, not acted on: AddFlow scrolls as needed.</summary>
    Public Enum ScrollbarsDisplayMode
        AsNeeded = 0
        AddFlowSize = 1
    End Enum

    ''' <summary>Where links attach to a node (old API). Kept, not acted on: links run to the outline.</summary>
    Public Enum AttachmentStyle
        Center = 0
        Side = 1
    End Enum

    ''' <summary>Node auto-sizing (old API). Kept, not acted on.</summary>
    Public Enum AutoSize
        None = 0
        ImageToNode = 1
        NodeToImage = 2
        NodeToText = 3
    End Enum

    ''' <summary>
    ''' How a link is drawn where it crosses another (old API, DefLinkProp.Jump = Jump.Arc in
    ''' PMT/rcpsp.Load.vb). Not in the analysis' type list because that use did not bind; kept, not
    ''' acted on.
    ''' </summary>
    Public Enum Jump
        None = 0
        Arc = 1
        Gap = 2
    End Enum

End Namespace
