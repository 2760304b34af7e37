' Sets up the tile control's layout and paints a palette strip with a position marker. TileAendern
' sets spacing, group padding and the group font, sizes the two text elements of the default tile
' template, then derives the tile cell size from two scale values in two passes. PaintTrendArrows
' is a paint handler: it calls DrawBands once per color, so the shared x offset steps 24 pixels
' per swatch. It then draws a down arrow above and an up arrow below the swatch at index
' RetryCount.
Imports C1.Win.C1Tile
Imports System.Collections.ObjectModel
Imports System.Drawing.Drawing2D

Namespace PMT
Partial Public Class PMTMain
    Inherits System.Windows.Forms.Form

    Public Sub TileAendern()
        Dim tiles As C1TileControl
        Dim titleScale As Double
        Dim subScale As Double

        tiles = CType(GetTileControl(Me), C1TileControl)
        SetTileSpacing(tiles, 10)
        SetGroupPadding(tiles, New System.Windows.Forms.Padding(4, 40, 4, 10))
        SetGroupTextX(tiles, 4)
        SetGroupFont(tiles, New Font(CStr(GetItemByIndex(20818)), 28.0F, FontStyle.Bold))

        Dim children As Object
        ' Expects the default template's first element to be a PanelElement whose first two
        ' children are TextElements; any other template layout makes the casts or indexing below
        ' throw.
        children = GetPanelChildren(CType(CType(GetTemplateElements(GetDefaultTemplate(GetTileControl(Me))), Collection(Of BaseElement))(0), PanelElement))
        Dim dd As New TextElement
        dd = CType(CType(children, Collection(Of BaseElement))(0), TextElement)
        Dim dd2 As New TextElement
        dd2 = CType(CType(children, Collection(Of BaseElement))(1), TextElement)
        SetTextElementFontSize(dd, CSng(Geometry.UiDefaults.Scale13))
        SetTextElementFontSize(dd2, CSng(Geometry.UiDefaults.Scale8))

        titleScale = Geometry.UiDefaults.Scale13
        ' Select Case compares by exact equality, so a fractional scale such as 12.5 falls to Case
        ' Else and gets the largest base size.
        Select Case titleScale
            Case 10, 11, 12
                SetTileCellHeight(tiles, 100)
                SetTileCellWidth(tiles, 120)
            Case 13
                SetTileCellHeight(tiles, 115)
                SetTileCellWidth(tiles, 138)
            Case Else
                SetTileCellHeight(tiles, 120)
                SetTileCellWidth(tiles, 144)
        End Select

        subScale = Geometry.UiDefaults.Scale8
        ' This pass must run after the base size is set, because it multiplies the current cell
        ' size. For example, title scale 11 and sub scale 8 give 100x120, then 110x132.
        Select Case subScale
            Case 8, 9
                SetTileCellHeight(tiles, CInt(RoundToNearest(GetTileCellHeight(tiles) * 1.1)))
                SetTileCellWidth(tiles, CInt(RoundToNearest(GetTileCellWidth(tiles) * 1.1)))
            Case 10, 11
                SetTileCellHeight(tiles, CInt(RoundToNearest(GetTileCellHeight(tiles) * 1.2)))
                SetTileCellWidth(tiles, CInt(RoundToNearest(GetTileCellWidth(tiles) * 1.2)))
            Case Else
                SetTileCellHeight(tiles, CInt(RoundToNearest(GetTileCellHeight(tiles) * 1.2)))
                SetTileCellWidth(tiles, CInt(RoundToNearest(GetTileCellWidth(tiles) * 1.2)))
        End Select

        tiles = Nothing
    End Sub

    ''' <summary>
    ''' Fills a 24x24 swatch at (x, 16) with an inner 10x10 square offset by 7 on both axes, which
    ''' leaves a 7-pixel margin on every side. Because x is ByRef, each call moves it 24 pixels
    ''' right, so successive calls line up without gaps.
    ''' </summary>
    Private Sub DrawBands(ByVal g As Graphics, ByRef x As Integer, ByVal firstColor As Color, ByVal secondColor As Color)
        Dim brush As SolidBrush
        Dim brush2 As SolidBrush
        brush = New SolidBrush(firstColor)
        brush2 = New SolidBrush(secondColor)
        FillRectangleArea(g, brush, x, 16, 24, 24)
        FillRectangleArea(g, brush2, x + 7, 23, 10, 10)
        x += 24
        DisposeBrush(brush)
        DisposeBrush(brush2)
    End Sub

    Private Sub PaintTrendArrows(sender As Object, e As System.Windows.Forms.PaintEventArgs)
        Dim x As Integer
        Dim g As System.Drawing.Graphics
        Dim brush As SolidBrush
        Dim arrowX As Integer
        Dim arrowY As Integer
        Dim path2 As GraphicsPath
        Dim pointlist() As Point
        Dim pointlist2() As Point

        ' The first swatch starts at x = 20, the same origin used for the arrow position below.
        x = 20
        g = CType(GetPaintGraphics(e), Graphics)

        ' Twenty-five swatches are drawn in this fixed order, so swatch index n covers x from 20 +
        ' 24n to 44 + 24n.
        DrawBands(g, x, MakeColorFromArgb(37, 37, 37), MakeColorFromArgb(255, 255, 255))
        DrawBands(g, x, GetRoyalBlueColor(), GetWhiteColor())
        DrawBands(g, x, GetLightSlateGrayColor(), GetWhiteColor())
        DrawBands(g, x, GetCrimsonColor(), GetWhiteColor())
        DrawBands(g, x, GetDarkMagentaColor(), GetWhiteColor())
        DrawBands(g, x, GetAccentColor(), GetWhiteColor())
        DrawBands(g, x, MakeColorFromArgb(0, 162, 237), GetWhiteColor())
        DrawBands(g, x, GetLimeGreenColor(), GetWhiteColor())
        DrawBands(g, x, GetSpringGreenColor(), GetBlackColor())
        DrawBands(g, x, GetGreenYellowColor(), GetBlackColor())
        DrawBands(g, x, GetLightPinkColor(), GetBlackColor())
        DrawBands(g, x, GetHighlightColor(), GetBlackColor())
        DrawBands(g, x, GetMagentaColor(), GetWhiteColor())
        DrawBands(g, x, GetMediumAquamarineColor(), GetWhiteColor())
        DrawBands(g, x, GetTanColor(), GetWhiteColor())
        DrawBands(g, x, GetForestGreenColor(), GetWhiteColor())
        DrawBands(g, x, GetYellowGreenColor(), GetWhiteColor())
        DrawBands(g, x, GetFirebrickColor(), GetWhiteColor())
        DrawBands(g, x, GetOliveColor(), GetWhiteColor())
        DrawBands(g, x, GetWhiteColor(), GetBlackColor())
        DrawBands(g, x, GetOrangeRedColor(), GetWhiteColor())
        DrawBands(g, x, GetSalmonColor(), GetWhiteColor())
        DrawBands(g, x, GetTomatoColor(), GetWhiteColor())
        DrawBands(g, x, MakeColorFromArgb(237, 41, 57), GetWhiteColor())
        DrawBands(g, x, GetCornflowerBlueColor(), GetWhiteColor())

        brush = New System.Drawing.SolidBrush(MakeColorFromArgb(35, 37, 34))
        ' Aligns the arrows with swatch number RetryCount. The 6-pixel offset centers the
        ' 12-pixel-wide arrow in the 24-pixel swatch: RetryCount 2 gives x from 74 to 86, inside
        ' the swatch at 68 to 92.
        arrowX = RetryCount * 24 + 20 + 6
        arrowY = 4

        path2 = New GraphicsPath
        ' This arrow spans y 4 to 13 and points down toward the swatch top at y 16. The repeated
        ' tip point adds no area.
        pointlist = {New Point(arrowX, arrowY), New Point(arrowX + 12, arrowY), New Point(arrowX + 12, arrowY + 3), New Point(arrowX + 6, arrowY + 9), New Point(arrowX + 6, arrowY + 9), New Point(arrowX, arrowY + 3)}
        AddPolygonLines(path2, pointlist)
        CloseGraphicsPathFigure(path2)
        FillGraphicsPath(g, brush, path2)
        DisposeGraphicsPath(path2)

        ' Moving to y 51 mirrors the shape: the up arrow spans y 42 to 51, just under the swatch
        ' bottom at y 40.
        arrowY += 47
        path2 = New GraphicsPath
        pointlist2 = {New Point(arrowX, arrowY), New Point(arrowX + 12, arrowY), New Point(arrowX + 12, arrowY - 3), New Point(arrowX + 6, arrowY - 9), New Point(arrowX + 6, arrowY - 9), New Point(arrowX, arrowY - 3)}
        AddPolygonLines(path2, pointlist2)
        CloseGraphicsPathFigure(path2)
        FillGraphicsPath(g, brush, path2)
        DisposeGraphicsPath(path2)

        DisposeBrush(brush)
    End Sub
End Class
End Namespace
