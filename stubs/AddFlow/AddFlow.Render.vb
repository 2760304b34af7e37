Imports System.Drawing.Drawing2D

Namespace Global.Lassalle.Flow

    Partial Public Class AddFlow

#Region "Painting"

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim state As GraphicsState = g.Save()
            Try
                g.SmoothingMode = SmoothingMode.AntiAlias
                g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                g.PageUnit = PageUnit
                g.PageScale = PageScale
                g.TranslateTransform(AutoScrollPosition.X, AutoScrollPosition.Y)
                g.ScaleTransform(ZoomX, ZoomY)
                Dim visible As RectangleF = ScreenToDiagramRect(e.ClipRectangle)
                If _gridDraw Then DrawGrid(g, visible)
                RenderDiagram(g, False)
                DrawSelection(g)
                DrawFeedback(g)
            Finally
                g.Restore(state)
            End Try
            MyBase.OnPaint(e)
        End Sub

        Private Sub DrawGrid(g As Graphics, visible As RectangleF)
            Dim gw As Single = _gridSize.Width, gh As Single = _gridSize.Height
            ' Too dense to be useful: skip.
            If gw * ZoomX < 4 OrElse gh * ZoomY < 4 Then Return
            Dim x0 As Single = CSng(Math.Floor(visible.Left / gw) * gw)
            Dim y0 As Single = CSng(Math.Floor(visible.Top / gh) * gh)
            Select Case _gridStyle
                Case GridStyle.Dots
                    Using b As New SolidBrush(_gridColor)
                        Dim d As Single = 1.5F / ZoomX
                        Dim y As Single = y0
                        While y <= visible.Bottom
                            Dim x As Single = x0
                            While x <= visible.Right
                                g.FillRectangle(b, x - d / 2, y - d / 2, d, d)
                                x += gw
                            End While
                            y += gh
                        End While
                    End Using
                Case Else
                    Using p As New Pen(_gridColor, 1.0F / ZoomX)
                        If _gridStyle = GridStyle.DottedLines Then p.DashStyle = DashStyle.Dot
                        Dim x As Single = x0
                        While x <= visible.Right
                            g.DrawLine(p, x, visible.Top, x, visible.Bottom)
                            x += gw
                        End While
                        Dim y As Single = y0
                        While y <= visible.Bottom
                            g.DrawLine(p, visible.Left, y, visible.Right, y)
                            y += gh
                        End While
                    End Using
            End Select
        End Sub

        ''' <summary>Draws the items in diagram units: links first, then nodes and captions, each in Items order.</summary>
        Friend Sub RenderDiagram(g As Graphics, selectedOnly As Boolean)
            For Each it In _items
                Dim l As Link = TryCast(it, Link)
                If l Is Nothing OrElse IsHiddenItem(l) Then Continue For
                If selectedOnly AndAlso Not l.Selected Then Continue For
                Try
                    DrawLink(g, l)
                Catch ex As Exception
                    ' One item that cannot be drawn (degenerate geometry) must not stop the rest.
                    Trace.WriteLine("AddFlow: link not drawn: " & ex.Message)
                End Try
            Next
            For Each it In _items
                Dim c As ContentItem = TryCast(it, ContentItem)
                If c Is Nothing OrElse c.Hidden Then Continue For
                If selectedOnly AndAlso Not c.Selected Then Continue For
                Try
                    DrawContentItem(g, c)
                Catch ex As Exception
                    Trace.WriteLine("AddFlow: item not drawn: " & ex.Message)
                End Try
            Next
        End Sub

        Friend Shared Function OutlinePath(c As ContentItem, r As RectangleF) As GraphicsPath
            Dim path As New GraphicsPath()
            If r.Width <= 0 OrElse r.Height <= 0 Then
                path.AddRectangle(r)
                Return path
            End If
            Dim kind As ShapeStyle
            Select Case c.ShapeFamily
                Case ShapeFamily.Ellipse : kind = ShapeStyle.Ellipse
                Case ShapeFamily.RoundedRectangle : kind = ShapeStyle.RoundRect
                Case ShapeFamily.Polygon : kind = ShapeStyle.Hexagon
                Case ShapeFamily.Shape : kind = c.Shape.Style
                Case Else : kind = ShapeStyle.Rectangle
            End Select
            Select Case kind
                Case ShapeStyle.Ellipse
                    path.AddEllipse(r)
                Case ShapeStyle.RoundRect
                    Dim d As Single = Math.Min(r.Width, r.Height) / 2.5F
                    path.AddArc(r.X, r.Y, d, d, 180, 90)
                    path.AddArc(r.Right - d, r.Y, d, d, 270, 90)
                    path.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
                    path.AddArc(r.X, r.Bottom - d, d, d, 90, 90)
                    path.CloseFigure()
                Case ShapeStyle.Diamond
                    path.AddPolygon(New PointF() {
                        New PointF(r.X + r.Width / 2, r.Y), New PointF(r.Right, r.Y + r.Height / 2),
                        New PointF(r.X + r.Width / 2, r.Bottom), New PointF(r.X, r.Y + r.Height / 2)})
                Case ShapeStyle.Hexagon
                    Dim q As Single = r.Width / 4
                    path.AddPolygon(New PointF() {
                        New PointF(r.X + q, r.Y), New PointF(r.Right - q, r.Y), New PointF(r.Right, r.Y + r.Height / 2),
                        New PointF(r.Right - q, r.Bottom), New PointF(r.X + q, r.Bottom), New PointF(r.X, r.Y + r.Height / 2)})
                Case ShapeStyle.Triangle
                    path.AddPolygon(New PointF() {
                        New PointF(r.X + r.Width / 2, r.Y), New PointF(r.Right, r.Bottom), New PointF(r.X, r.Bottom)})
                Case Else
                    path.AddRectangle(r)
            End Select
            Return path
        End Function

        Private Sub DrawContentItem(g As Graphics, c As ContentItem)
            Dim r As RectangleF = c.Bounds
            Using path As GraphicsPath = OutlinePath(c, r)
                If Not c.Transparent AndAlso c.FillColor.A > 0 Then
                    Using b As New SolidBrush(c.FillColor)
                        g.FillPath(b, path)
                    End Using
                End If
                If c.DrawColor.A > 0 AndAlso (c.DrawWidth > 0 OrElse TypeOf c Is Node) Then
                    Using p As New Pen(c.DrawColor, Math.Max(c.DrawWidth, 0.01F))
                        p.DashStyle = c.DashStyle
                        g.DrawPath(p, path)
                    End Using
                End If
            End Using
            If Not String.IsNullOrEmpty(c.Text) Then
                Using sf As New StringFormat()
                    Dim pos As TextPosition = c.TextPosition
                    sf.Alignment = HorizontalAlignment(pos)
                    sf.LineAlignment = VerticalAlignment(pos)
                    sf.Trimming = StringTrimming.None
                    Using b As New SolidBrush(c.TextColor)
                        Dim tr As RectangleF = r
                        tr.Inflate(-2, -1)
                        If tr.Width < 1 OrElse tr.Height < 1 Then tr = r
                        g.DrawString(c.Text, c.Font, b, tr, sf)
                    End Using
                End Using
            End If
        End Sub

        Private Shared Function HorizontalAlignment(p As TextPosition) As StringAlignment
            Select Case p
                Case TextPosition.LeftCenter, TextPosition.LeftTop, TextPosition.LeftBottom : Return StringAlignment.Near
                Case TextPosition.RightCenter, TextPosition.RightTop, TextPosition.RightBottom : Return StringAlignment.Far
                Case Else : Return StringAlignment.Center
            End Select
        End Function

        Private Shared Function VerticalAlignment(p As TextPosition) As StringAlignment
            Select Case p
                Case TextPosition.CenterTop, TextPosition.LeftTop, TextPosition.RightTop : Return StringAlignment.Near
                Case TextPosition.CenterBottom, TextPosition.LeftBottom, TextPosition.RightBottom : Return StringAlignment.Far
                Case Else : Return StringAlignment.Center
            End Select
        End Function

        ''' <summary>
        ''' The points a link is drawn through, in diagram units: from the origin's outline through
        ''' the bend points to the destination's outline. A link from a node to itself without bend
        ''' points is a loop over the node's top-right corner.
        ''' </summary>
        Friend Function LinkGeometry(l As Link) As PointF()
            Dim pts As List(Of PointF) = l.Points.ToList()
            If pts.Count < 2 Then Return pts.ToArray()
            If l.Org Is l.Dst AndAlso pts.Count = 2 Then
                Dim r As RectangleF = l.Org.Bounds
                Dim s As Single = Math.Max(12.0F, Math.Min(r.Width, r.Height) / 2)
                pts = New List(Of PointF) From {
                    New PointF(r.Right - r.Width / 4, r.Y + r.Height / 2),
                    New PointF(r.Right - r.Width / 4, r.Y - s),
                    New PointF(r.Right + s, r.Y - s),
                    New PointF(r.Right + s, r.Y + r.Height / 4),
                    New PointF(r.X + r.Width / 2, r.Y + r.Height / 4)}
            ElseIf l.LineStyle = LineStyle.Line Then
                pts = New List(Of PointF) From {pts(0), pts(pts.Count - 1)}
            End If
            pts(0) = OutlinePoint(l.Org, pts(1), pts(0))
            pts(pts.Count - 1) = OutlinePoint(l.Dst, pts(pts.Count - 2), pts(pts.Count - 1))
            Return pts.ToArray()
        End Function

        ''' <summary>Where the segment from 'outside' to the centre of node n crosses n's outline.</summary>
        Private Shared Function OutlinePoint(n As Node, outside As PointF, fallback As PointF) As PointF
            Dim r As RectangleF = n.Bounds
            If r.Width <= 0 OrElse r.Height <= 0 Then Return fallback
            Dim cx As Single = r.X + r.Width / 2, cy As Single = r.Y + r.Height / 2
            Dim dx As Double = outside.X - cx, dy As Double = outside.Y - cy
            If Math.Abs(dx) < 0.0001 AndAlso Math.Abs(dy) < 0.0001 Then Return fallback
            Dim a As Double = r.Width / 2.0, b As Double = r.Height / 2.0
            Dim t As Double
            If n.ShapeFamily = ShapeFamily.Ellipse OrElse (n.ShapeFamily = ShapeFamily.Shape AndAlso n.Shape.Style = ShapeStyle.Ellipse) Then
                t = 1.0 / Math.Sqrt((dx / a) ^ 2 + (dy / b) ^ 2)
            ElseIf n.ShapeFamily = ShapeFamily.Shape AndAlso n.Shape.Style = ShapeStyle.Diamond Then
                t = 1.0 / (Math.Abs(dx) / a + Math.Abs(dy) / b)
            Else
                t = Math.Min(If(Math.Abs(dx) > 0.0001, a / Math.Abs(dx), Double.MaxValue), If(Math.Abs(dy) > 0.0001, b / Math.Abs(dy), Double.MaxValue))
            End If
            ' The other point lies inside the node: the nodes overlap, keep the centre.
            If t >= 1 Then Return fallback
            Return New PointF(CSng(cx + dx * t), CSng(cy + dy * t))
        End Function

        Private Sub DrawLink(g As Graphics, l As Link)
            Dim pts As PointF() = WithoutRepeats(LinkGeometry(l))
            If pts.Length < 2 Then Return
            Dim w As Single = Math.Max(l.DrawWidth, 0.01F)
            Dim lineColor As Color = If(l.DrawColor.A = 0, Color.Black, l.DrawColor)
            Using p As New Pen(lineColor, w)
                p.DashStyle = l.DashStyle
                p.LineJoin = LineJoin.Round
                If l.LineStyle = LineStyle.Spline AndAlso pts.Length > 2 Then
                    g.DrawCurve(p, pts)
                Else
                    g.DrawLines(p, pts)
                End If
            End Using
            Using b As New SolidBrush(lineColor)
                If l.IsArrowDst Then DrawArrowHead(g, b, pts(pts.Length - 2), pts(pts.Length - 1), w)
                If l.IsArrowOrg Then DrawArrowHead(g, b, pts(1), pts(0), w)
            End Using
            If Not String.IsNullOrEmpty(l.Text) Then
                Dim m As PointF = PolylineMiddle(pts)
                Dim sz As SizeF = g.MeasureString(l.Text, l.Font)
                Dim tr As New RectangleF(m.X - sz.Width / 2, m.Y - sz.Height / 2, sz.Width, sz.Height)
                If l.BackMode = BackMode.Opaque Then
                    Using bb As New SolidBrush(BackColor)
                        g.FillRectangle(bb, tr)
                    End Using
                End If
                Using tb As New SolidBrush(l.TextColor)
                    g.DrawString(l.Text, l.Font, tb, tr.Location)
                End Using
            End If
        End Sub

        ''' <summary>The points without consecutive repeats (GDI+ curves reject them).</summary>
        Private Shared Function WithoutRepeats(pts As PointF()) As PointF()
            Dim res As New List(Of PointF)(pts.Length)
            For Each p As PointF In pts
                If res.Count = 0 OrElse Distance(res(res.Count - 1), p) > 0.01 Then res.Add(p)
            Next
            Return res.ToArray()
        End Function

        Private Shared Sub DrawArrowHead(g As Graphics, b As Brush, fromPt As PointF, tip As PointF, penWidth As Single)
            Dim dx As Double = tip.X - fromPt.X, dy As Double = tip.Y - fromPt.Y
            Dim len As Double = Math.Sqrt(dx * dx + dy * dy)
            If len < 0.0001 Then Return
            dx /= len
            dy /= len
            Dim size As Double = 9 + 2 * penWidth
            Dim half As Double = size * 0.4
            Dim bx As Double = tip.X - dx * size, by As Double = tip.Y - dy * size
            g.FillPolygon(b, New PointF() {
                tip,
                New PointF(CSng(bx - dy * half), CSng(by + dx * half)),
                New PointF(CSng(bx + dy * half), CSng(by - dx * half))})
        End Sub

        ''' <summary>Point halfway along the polyline.</summary>
        Private Shared Function PolylineMiddle(pts As PointF()) As PointF
            Dim total As Double = 0
            For i As Integer = 1 To pts.Length - 1
                total += Distance(pts(i - 1), pts(i))
            Next
            Dim half As Double = total / 2
            For i As Integer = 1 To pts.Length - 1
                Dim d As Double = Distance(pts(i - 1), pts(i))
                If d >= half AndAlso d > 0 Then
                    Dim t As Double = half / d
                    Return New PointF(CSng(pts(i - 1).X + (pts(i).X - pts(i - 1).X) * t), CSng(pts(i - 1).Y + (pts(i).Y - pts(i - 1).Y) * t))
                End If
                half -= d
            Next
            Return pts(pts.Length - 1)
        End Function

        Friend Shared Function Distance(a As PointF, b As PointF) As Double
            Dim dx As Double = a.X - b.X, dy As Double = a.Y - b.Y
            Return Math.Sqrt(dx * dx + dy * dy)
        End Function

        Friend Shared Function SegmentDistance(p As PointF, a As PointF, b As PointF) As Double
            Dim vx As Double = b.X - a.X, vy As Double = b.Y - a.Y
            Dim len2 As Double = vx * vx + vy * vy
            If len2 < 0.000001 Then Return Distance(p, a)
            Dim t As Double = ((p.X - a.X) * vx + (p.Y - a.Y) * vy) / len2
            t = Math.Max(0, Math.Min(1, t))
            Return Distance(p, New PointF(CSng(a.X + t * vx), CSng(a.Y + t * vy)))
        End Function

        ''' <summary>Size of a selection handle in diagram units (a constant size on screen).</summary>
        Private ReadOnly Property HandleSize As Single
            Get
                Return Math.Max(5.0F, _nodeSelectionAreaWidth + 2) / ZoomX
            End Get
        End Property

        Private Sub DrawSelection(g As Graphics)
            Dim hs As Single = HandleSize
            Using fill As New SolidBrush(SystemColors.Highlight), frame As New Pen(SystemColors.Highlight, 1.0F / ZoomX)
                frame.DashStyle = DashStyle.Dot
                For Each it In _selectedItems
                    If IsHiddenItem(it) Then Continue For
                    Dim c As ContentItem = TryCast(it, ContentItem)
                    If c IsNot Nothing Then
                        If _selectionHandleDisplayed Then
                            For Each h As PointF In NodeHandles(c.Bounds)
                                g.FillRectangle(fill, h.X - hs / 2, h.Y - hs / 2, hs, hs)
                            Next
                        Else
                            Dim r As RectangleF = c.Bounds
                            g.DrawRectangle(frame, r.X - 2 / ZoomX, r.Y - 2 / ZoomX, r.Width + 4 / ZoomX, r.Height + 4 / ZoomX)
                        End If
                    Else
                        Dim l As Link = TryCast(it, Link)
                        If l Is Nothing Then Continue For
                        Dim pts As PointF() = LinkGeometry(l)
                        For Each h As PointF In pts
                            g.FillRectangle(fill, h.X - hs / 2, h.Y - hs / 2, hs, hs)
                        Next
                    End If
                Next
            End Using
        End Sub

        ''' <summary>The eight handles of a rectangle: 0 top-left, then clockwise (1 top, 2 top-right, … 7 left).</summary>
        Friend Shared Function NodeHandles(r As RectangleF) As PointF()
            Dim cx As Single = r.X + r.Width / 2, cy As Single = r.Y + r.Height / 2
            Return New PointF() {
                New PointF(r.Left, r.Top), New PointF(cx, r.Top), New PointF(r.Right, r.Top), New PointF(r.Right, cy),
                New PointF(r.Right, r.Bottom), New PointF(cx, r.Bottom), New PointF(r.Left, r.Bottom), New PointF(r.Left, cy)}
        End Function

#End Region

#Region "Coordinates and hit testing"

        ''' <summary>Converts a point of the control's client area to diagram units.</summary>
        Friend Function ScreenToDiagram(p As Point) As PointF
            Dim sp As Point = AutoScrollPosition
            Return New PointF((p.X - sp.X) / ZoomX, (p.Y - sp.Y) / ZoomY)
        End Function

        Friend Function DiagramToScreen(p As PointF) As Point
            Dim sp As Point = AutoScrollPosition
            Return New Point(CInt(p.X * ZoomX + sp.X), CInt(p.Y * ZoomY + sp.Y))
        End Function

        Friend Function ScreenToDiagramRect(r As Rectangle) As RectangleF
            Dim a As PointF = ScreenToDiagram(r.Location)
            Dim b As PointF = ScreenToDiagram(New Point(r.Right, r.Bottom))
            Return RectangleF.FromLTRB(a.X, a.Y, b.X, b.Y)
        End Function

        ''' <summary>Topmost visible item at p (diagram units): nodes and captions before links.</summary>
        Friend Function HitTest(p As PointF) As Global.Lassalle.Flow.Item
            For i As Integer = _items.Count - 1 To 0 Step -1
                Dim c As ContentItem = TryCast(_items(i), ContentItem)
                If c Is Nothing OrElse c.Hidden Then Continue For
                If ContainsPoint(c, p) Then Return c
            Next
            Dim tol As Double = Math.Max(_linkSelectionAreaWidth, 3.0F) / ZoomX
            For i As Integer = _items.Count - 1 To 0 Step -1
                Dim l As Link = TryCast(_items(i), Link)
                If l Is Nothing OrElse IsHiddenItem(l) Then Continue For
                Dim pts As PointF() = LinkGeometry(l)
                For k As Integer = 1 To pts.Length - 1
                    If SegmentDistance(p, pts(k - 1), pts(k)) <= tol + l.DrawWidth / 2 Then Return l
                Next
            Next
            Return Nothing
        End Function

        Private Shared Function ContainsPoint(c As ContentItem, p As PointF) As Boolean
            Dim r As RectangleF = c.Bounds
            If Not r.Contains(p) Then Return False
            If c.ShapeFamily = ShapeFamily.Rectangle OrElse r.Width <= 0 OrElse r.Height <= 0 Then Return True
            Using path As GraphicsPath = OutlinePath(c, r)
                Return path.IsVisible(p)
            End Using
        End Function

        ''' <summary>Topmost visible node at p, or Nothing.</summary>
        Friend Function NodeAt(p As PointF) As Node
            For i As Integer = _items.Count - 1 To 0 Step -1
                Dim n As Node = TryCast(_items(i), Node)
                If n Is Nothing OrElse n.Hidden Then Continue For
                If ContainsPoint(n, p) Then Return n
            Next
            Return Nothing
        End Function

#End Region

    End Class

End Namespace
