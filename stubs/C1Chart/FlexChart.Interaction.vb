' Stand-ins for C1.Win.Chart.Interaction: a range scrollbar on an axis and a line marker.

Imports C1.Win.Chart.Internal

Namespace C1.Win.Chart.Interaction

    ''' <summary>
    ''' Range scrollbar drawn under the chart's x axis. Its two thumbs select LowerValue..UpperValue
    ''' within the extent of the x data; dragging them (or the range between) raises ValueChanged.
    ''' It does not change the axis itself: handlers set Axis.Min/Max from the values.
    ''' </summary>
    Public Class AxisScrollbar
        Friend Const StripHeight As Integer = 18

        Private ReadOnly _chart As FlexChart
        Private _lower As Double = Double.NaN
        Private _upper As Double = Double.NaN
        Private _dataMin As Double = Double.NaN
        Private _dataMax As Double = Double.NaN
        Private _drag As Integer            ' 0 none, 1 lower, 2 upper, 3 range
        Private _dragOffset As Double

        Public Event ValueChanged As EventHandler

        Public Sub New(axis As Axis)
            If axis Is Nothing Then Throw New ArgumentNullException(NameOf(axis))
            Me.Axis = axis
            _chart = TryCast(axis.Chart, FlexChart)
            If _chart IsNot Nothing Then
                _chart.Scrollbars.Add(Me)
                _chart.ChartChanged()
            End If
        End Sub

        Public ReadOnly Property Axis As Axis
        Public Property ScrollButtonsVisible As Boolean = True

        ''' <summary>Lowest x value of the data (the left end of the scrollbar).</summary>
        Public ReadOnly Property Minimum As Double
            Get
                UpdateExtent()
                Return _dataMin
            End Get
        End Property

        ''' <summary>Highest x value of the data (the right end of the scrollbar).</summary>
        Public ReadOnly Property Maximum As Double
            Get
                UpdateExtent()
                Return _dataMax
            End Get
        End Property

        ''' <summary>Start of the selected range (the data minimum until moved).</summary>
        Public Property LowerValue As Double
            Get
                If Double.IsNaN(_lower) Then Return Minimum
                Return _lower
            End Get
            Set(value As Double)
                _lower = value
                If _chart IsNot Nothing Then _chart.ChartChanged()
            End Set
        End Property

        ''' <summary>End of the selected range (the data maximum until moved).</summary>
        Public Property UpperValue As Double
            Get
                If Double.IsNaN(_upper) Then Return Maximum
                Return _upper
            End Get
            Set(value As Double)
                _upper = value
                If _chart IsNot Nothing Then _chart.ChartChanged()
            End Set
        End Property

        ''' <summary>Takes the scrollbar off the chart.</summary>
        Public Sub Remove()
            If _chart IsNot Nothing Then
                _chart.Scrollbars.Remove(Me)
                _chart.ChartChanged()
            End If
        End Sub

        Protected Overridable Sub OnValueChanged(e As EventArgs)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        Private Sub UpdateExtent()
            If Not Double.IsNaN(_dataMin) OrElse _chart Is Nothing Then Return
            Dim lo, hi As Double
            _chart.XDataExtent(lo, hi)
            _dataMin = lo : _dataMax = hi
        End Sub

        Private Function Track(lay As PlotLayout, index As Integer) As RectangleF
            Dim r = lay.ReserveRect
            Return New RectangleF(r.X, r.Y + index * StripHeight + 3, r.Width, StripHeight - 6)
        End Function

        Private Function ToPx(track As RectangleF, v As Double) As Single
            Dim span = _dataMax - _dataMin
            If span <= 0 Then Return track.X
            Return CSng(track.X + Math.Max(0, Math.Min(1, (v - _dataMin) / span)) * track.Width)
        End Function

        Private Function ToValue(track As RectangleF, px As Single) As Double
            Dim f = Math.Max(0, Math.Min(1, (px - track.X) / Math.Max(1.0F, track.Width)))
            Return _dataMin + f * (_dataMax - _dataMin)
        End Function

        Friend Sub Draw(g As Graphics, lay As PlotLayout, index As Integer)
            Dim lo, hi As Double
            PlotPainter.XDataExtent(lay.Series, lo, hi)
            _dataMin = lo : _dataMax = hi
            If Axis IsNot _chart.AxisX OrElse lay.ReserveRect.Height <= 0 Then Return
            Dim t = Track(lay, index)
            Using b As New SolidBrush(Color.FromArgb(235, 235, 235)), p As New Pen(Color.FromArgb(180, 180, 180))
                g.FillRectangle(b, t)
                g.DrawRectangle(p, t.X, t.Y, t.Width, t.Height)
            End Using
            Dim x1 = ToPx(t, LowerValue), x2 = ToPx(t, UpperValue)
            If x2 < x1 Then
                Dim tmp = x1 : x1 = x2 : x2 = tmp
            End If
            Using b As New SolidBrush(Color.FromArgb(150, 100, 150, 220))
                g.FillRectangle(b, x1, t.Y, Math.Max(1, x2 - x1), t.Height)
            End Using
            Using b As New SolidBrush(Color.FromArgb(70, 110, 180))
                g.FillRectangle(b, x1 - 3, t.Y - 2, 6, t.Height + 4)
                g.FillRectangle(b, x2 - 3, t.Y - 2, 6, t.Height + 4)
            End Using
        End Sub

        Friend Function MouseDown(pt As Point, lay As PlotLayout, index As Integer) As Boolean
            If Axis IsNot _chart.AxisX OrElse lay.ReserveRect.Height <= 0 Then Return False
            Dim t = Track(lay, index)
            Dim hitRect = RectangleF.Inflate(t, 4, 3)
            If Not hitRect.Contains(pt) Then Return False
            Dim x1 = ToPx(t, LowerValue), x2 = ToPx(t, UpperValue)
            _trackRect = t
            If Math.Abs(pt.X - x1) <= 6 Then
                _drag = 1
            ElseIf Math.Abs(pt.X - x2) <= 6 Then
                _drag = 2
            Else
                _drag = 3
                Dim v = ToValue(t, pt.X)
                If pt.X < x1 OrElse pt.X > x2 Then
                    ' jump: centre the range on the click
                    Dim w = UpperValue - LowerValue
                    SetRange(v - w / 2, v + w / 2)
                End If
                _dragOffset = ToValue(t, pt.X) - LowerValue
            End If
            Return True
        End Function

        Private _trackRect As RectangleF

        Friend Sub MouseMove(pt As Point, lay As PlotLayout)
            If _drag = 0 Then Return
            Dim v = ToValue(_trackRect, pt.X)
            Select Case _drag
                Case 1 : SetRange(Math.Min(v, UpperValue), UpperValue)
                Case 2 : SetRange(LowerValue, Math.Max(v, LowerValue))
                Case 3
                    Dim w = UpperValue - LowerValue
                    SetRange(v - _dragOffset, v - _dragOffset + w)
            End Select
        End Sub

        Friend Sub MouseUp()
            _drag = 0
        End Sub

        Private Sub SetRange(lo As Double, hi As Double)
            Dim w = hi - lo
            If lo < _dataMin Then lo = _dataMin : hi = If(_drag = 3, lo + w, hi)
            If hi > _dataMax Then hi = _dataMax : lo = If(_drag = 3, hi - w, lo)
            lo = Math.Max(_dataMin, lo)
            If lo = LowerValue AndAlso hi = UpperValue Then Return
            _lower = lo
            _upper = hi
            If _chart IsNot Nothing Then _chart.ChartChanged()
            OnValueChanged(EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>
    ''' Vertical marker line that follows the mouse over the plot and shows the series' values
    ''' nearest to it (Content: template with {x} and, per series, {seriesName}/{y}).
    ''' </summary>
    Public Class LineMarker
        Private ReadOnly _chart As FlexChart
        Private _px As Single = Single.NaN
        Private _visible As Boolean = True

        Public Event PositionChanged As EventHandler

        Public Sub New(chart As FlexChart)
            If chart Is Nothing Then Throw New ArgumentNullException(NameOf(chart))
            _chart = chart
            chart.LineMarkers.Add(Me)
        End Sub

        Public ReadOnly Property Chart As FlexChart
            Get
                Return _chart
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                _chart.ChartChanged()
            End Set
        End Property

        Public Property Content As String

        ''' <summary>Data x value under the marker (NaN when not over the plot).</summary>
        Public ReadOnly Property X As Double
            Get
                Dim lay = _chart.CurrentLayout
                If lay Is Nothing OrElse Single.IsNaN(_px) Then Return Double.NaN
                Return lay.UnmapX(_px)
            End Get
        End Property

        Public Sub Remove()
            _chart.LineMarkers.Remove(Me)
            _chart.ChartChanged()
        End Sub

        Friend Sub MouseMove(pt As Point, lay As PlotLayout)
            If lay Is Nothing OrElse Not _visible Then Return
            Dim nx = If(lay.PlotRect.Contains(pt), CSng(pt.X), Single.NaN)
            If nx.Equals(_px) Then Return
            _px = nx
            _chart.Invalidate()
            RaiseEvent PositionChanged(Me, EventArgs.Empty)
        End Sub

        Friend Sub Draw(g As Graphics, lay As PlotLayout)
            If Not _visible OrElse Single.IsNaN(_px) Then Return
            Using p As New Pen(Color.FromArgb(160, 60, 60, 60), 1)
                g.DrawLine(p, _px, lay.PlotRect.Top, _px, lay.PlotRect.Bottom)
            End Using
            Dim x = lay.UnmapX(_px)
            Dim lines As New List(Of String) From {PlotPainter.FormatValue(x, lay.AxisX.Format, lay.AxisX.IsDate)}
            For Each s In lay.Series
                If Not s.InPlot OrElse s.Count = 0 Then Continue For
                Dim best = -1
                For i = 0 To s.Count - 1
                    If Double.IsNaN(s.X(i)) Then Continue For
                    If best < 0 OrElse Math.Abs(s.X(i) - x) < Math.Abs(s.X(best) - x) Then best = i
                Next
                If best < 0 Then Continue For
                Dim text = If(String.IsNullOrEmpty(Content), If(s.Name, "") & ": " & PlotPainter.FormatValue(s.Y(best), lay.AxisY.Format, False),
                              DataLabelBase.FormatContent(Content, s.Name, s.X(best), s.Y(best), best, Nothing, s.XIsDate))
                lines.Add(text)
            Next
            Dim f = _chart.Font
            Dim body = String.Join(Environment.NewLine, lines)
            Dim sz = g.MeasureString(body, f)
            Dim r As New RectangleF(Math.Min(_px + 6, lay.PlotRect.Right - sz.Width - 2), lay.PlotRect.Top + 4, sz.Width + 4, sz.Height + 2)
            Using b As New SolidBrush(Color.FromArgb(230, 255, 255, 240)), p As New Pen(Color.Gray)
                g.FillRectangle(b, r)
                g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
            End Using
            PlotPainter.DrawText(g, body, f, Color.Black, r, StringAlignment.Near, StringAlignment.Near)
        End Sub
    End Class

End Namespace
