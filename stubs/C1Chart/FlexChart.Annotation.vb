' Stand-ins for C1.Win.Chart.Annotation: a layer of annotations drawn over a FlexChart.

Imports System.Collections.ObjectModel
Imports C1.Chart.Annotation
Imports C1.Win.Chart.Internal

Namespace C1.Win.Chart.Annotation

    ''' <summary>Annotations of one chart; drawn after the series, before Rendered.</summary>
    Public Class AnnotationLayer
        Public Sub New(chart As FlexChart)
            If chart Is Nothing Then Throw New ArgumentNullException(NameOf(chart))
            Me.Chart = chart
            Annotations = New AnnotationCollection(Me)
            chart.AnnotationLayers.Add(Me)
            chart.ChartChanged()
        End Sub

        Public ReadOnly Property Chart As FlexChart
        Public ReadOnly Property Annotations As AnnotationCollection

        Friend Sub Draw(g As Graphics, lay As PlotLayout)
            For Each a In Annotations.ToArray()
                If a.Visible Then a.Draw(g, lay, Chart)
            Next
        End Sub
    End Class

    Public Class AnnotationCollection
        Inherits Collection(Of AnnotationBase)

        Private ReadOnly _layer As AnnotationLayer

        Friend Sub New(layer As AnnotationLayer)
            _layer = layer
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As AnnotationBase)
            MyBase.InsertItem(index, item)
            If item IsNot Nothing Then item.Changed = AddressOf _layer.Chart.ChartChanged
            _layer.Chart.ChartChanged()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As AnnotationBase)
            MyBase.SetItem(index, item)
            If item IsNot Nothing Then item.Changed = AddressOf _layer.Chart.ChartChanged
            _layer.Chart.ChartChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            _layer.Chart.ChartChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            _layer.Chart.ChartChanged()
        End Sub
    End Class

    ''' <summary>
    ''' Common part of annotations: where they are attached (a data point, data coordinates,
    ''' a relative or absolute position), on which side, with what style and text.
    ''' </summary>
    Public MustInherit Class AnnotationBase
        Friend Changed As Action

        Protected Sub New()
            Style = New ChartStyle()
            ContentStyle = New ChartStyle()
        End Sub

        Public Property Attachment As AnnotationAttachment = AnnotationAttachment.Absolute
        Public Property SeriesIndex As Integer
        Public Property PointIndex As Integer
        Public Property Position As AnnotationPosition = AnnotationPosition.Center
        ''' <summary>Anchor for Absolute (pixels), Relative (0..1) and DataCoordinate (data values).</summary>
        Public Property Location As PointF
        Public Property Offset As PointF
        Public Property Visible As Boolean = True
        Public Property TooltipText As String
        Public Property Content As String
        Public ReadOnly Property Style As ChartStyle
        Public ReadOnly Property ContentStyle As ChartStyle

        ''' <summary>Anchor point in chart pixels, or NaN.</summary>
        Friend Function Anchor(lay As PlotLayout, chart As FlexChart) As PointF
            Select Case Attachment
                Case AnnotationAttachment.DataIndex
                    If SeriesIndex < 0 OrElse SeriesIndex >= chart.Series.Count Then Return New PointF(Single.NaN, Single.NaN)
                    Dim src = chart.Series(SeriesIndex)
                    Dim ps = lay.Series.FirstOrDefault(Function(p) p.Source Is src)
                    If ps Is Nothing OrElse ps.ScreenPoints Is Nothing OrElse PointIndex < 0 OrElse PointIndex >= ps.ScreenPoints.Length Then Return New PointF(Single.NaN, Single.NaN)
                    Return ps.ScreenPoints(PointIndex)
                Case AnnotationAttachment.DataCoordinate
                    Return New PointF(lay.MapX(Location.X), lay.MapY(Location.Y))
                Case AnnotationAttachment.Relative
                    Return New PointF(lay.Bounds.X + Location.X * lay.Bounds.Width, lay.Bounds.Y + Location.Y * lay.Bounds.Height)
                Case Else
                    Return Location
            End Select
        End Function

        ''' <summary>Box of width x height placed at the anchor on the side Position says.</summary>
        Friend Function Place(anchor As PointF, w As Single, h As Single) As RectangleF
            Dim x = anchor.X + Offset.X, y = anchor.Y + Offset.Y
            Select Case Position
                Case AnnotationPosition.Top : Return New RectangleF(x - w / 2, y - h - 2, w, h)
                Case AnnotationPosition.Bottom : Return New RectangleF(x - w / 2, y + 2, w, h)
                Case AnnotationPosition.Left : Return New RectangleF(x - w - 2, y - h / 2, w, h)
                Case AnnotationPosition.Right : Return New RectangleF(x + 2, y - h / 2, w, h)
                Case Else : Return New RectangleF(x - w / 2, y - h / 2, w, h)
            End Select
        End Function

        Friend MustOverride Sub Draw(g As Graphics, lay As PlotLayout, chart As FlexChart)

        Friend Sub DrawContent(g As Graphics, r As RectangleF, chart As FlexChart)
            If String.IsNullOrEmpty(Content) Then Return
            Dim f = If(ContentStyle.Font, If(Style.Font, chart.Font))
            Dim c = If(ContentStyle.StrokeColor.IsEmpty, chart.ForeColor, ContentStyle.StrokeColor)
            PlotPainter.DrawText(g, Content, f, c, r, StringAlignment.Center, StringAlignment.Center)
        End Sub

        Friend Function FillBrush() As Brush
            If Style.Fill IsNot Nothing Then Return DirectCast(Style.Fill.Clone(), Brush)
            Return New SolidBrush(If(Style.FillColor.IsEmpty, Color.Transparent, Style.FillColor))
        End Function
    End Class

    ''' <summary>A rectangle with a text, e.g. a label above a data point.</summary>
    Public Class Rectangle
        Inherits AnnotationBase

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(content As String)
            MyBase.New()
            Me.Content = content
        End Sub

        Public Sub New(content As String, width As Single, height As Single)
            Me.New(content)
            Me.Width = width
            Me.Height = height
        End Sub

        Public Property Width As Single = 80
        Public Property Height As Single = 20

        Friend Overrides Sub Draw(g As Graphics, lay As PlotLayout, chart As FlexChart)
            Dim a = Anchor(lay, chart)
            If Single.IsNaN(a.X) OrElse Single.IsNaN(a.Y) Then Return
            Dim r = Place(a, Width, Height)
            Using b = FillBrush()
                g.FillRectangle(b, r)
            End Using
            Dim sw = Style.WidthOr(1)
            Dim sc = If(Style.StrokeColor.IsEmpty, Color.Gray, Style.StrokeColor)
            If sw > 0 AndAlso sc.A > 0 Then
                Using p As New Pen(sc, sw)
                    g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
                End Using
            End If
            DrawContent(g, r, chart)
        End Sub
    End Class

End Namespace
