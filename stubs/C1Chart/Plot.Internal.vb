' Internal drawing core shared by the FlexChart and the classic C1Chart stand-ins.
' Both controls translate their own object model into a PlotModel on each paint; PlotPainter
' lays it out (header, legend, axes scaled to the data or to the set Min/Max, plot area) and
' draws the series as lines, bars, areas or symbols. Everything here is Friend.

Imports System.Drawing.Drawing2D
Imports System.Globalization

Namespace C1.Win.Chart.Internal

    Friend Enum PlotKind
        Line
        LineSymbols
        Scatter
        Column
        Area
        StepLine
        StepSymbols
        StepArea
        Spline
        SplineSymbols
        SplineArea
    End Enum

    Friend Enum Side
        None
        Left
        Top
        Right
        Bottom
    End Enum

    Friend Enum LabelSide
        None
        Top
        Bottom
        Left
        Right
        Center
    End Enum

    Friend Class PlotSeries
        Public Name As String
        Public Kind As PlotKind = PlotKind.Line
        Public X As Double() = New Double() {}
        Public Y As Double() = New Double() {}
        Public XIsDate As Boolean
        Public XLabels As String()
        Public Stroke As Color = Color.Empty
        Public Fill As Color = Color.Empty
        Public Fill2 As Color = Color.Empty
        Public StrokeWidth As Single = 2
        Public Dash As Single()
        Public SymbolSize As Single = 8
        Public ShowSymbols As Boolean = True
        Public InLegend As Boolean = True
        Public InPlot As Boolean = True
        Public AxisY As PlotAxis          ' Nothing = primary Y axis
        Public StackGroup As Integer = -1
        Public Stacked As Boolean
        Public Selected As Boolean
        Public SelectionColor As Color = Color.Empty
        Public Source As Object           ' the chart's own series object
        Public Index As Integer           ' index in the chart's series list
        ' data labels
        Public LabelSide As LabelSide = LabelSide.None
        Public LabelText As Func(Of Integer, String)
        Public LabelFont As Font
        Public LabelColor As Color = Color.Black
        Public LabelBorder As Boolean
        Public LabelOffset As Integer
        ' computed by the painter
        Public Base As Double()
        Public Top As Double()
        Public ScreenPoints As PointF()
        Public BarRects As RectangleF()
        Public ColorUsed As Color
        Public FillUsed As Color

        Public ReadOnly Property Count As Integer
            Get
                Return Math.Min(X.Length, Y.Length)
            End Get
        End Property

        Public ReadOnly Property IsBar As Boolean
            Get
                Return Kind = PlotKind.Column
            End Get
        End Property

        Public ReadOnly Property IsArea As Boolean
            Get
                Return Kind = PlotKind.Area OrElse Kind = PlotKind.StepArea OrElse Kind = PlotKind.SplineArea
            End Get
        End Property

        Public ReadOnly Property HasSymbols As Boolean
            Get
                Return ShowSymbols AndAlso SymbolSize > 0 AndAlso (Kind = PlotKind.Scatter OrElse Kind = PlotKind.LineSymbols OrElse Kind = PlotKind.StepSymbols OrElse Kind = PlotKind.SplineSymbols)
            End Get
        End Property

        Public ReadOnly Property HasLine As Boolean
            Get
                Return Kind <> PlotKind.Scatter AndAlso Kind <> PlotKind.Column
            End Get
        End Property
    End Class

    Friend Class PlotAxis
        Public Title As String
        Public TitleFont As Font
        Public LabelFont As Font
        Public TitleColor As Color = Color.Empty
        Public LabelColor As Color = Color.Empty
        Public LineColor As Color = Color.Empty
        Public LineWidth As Single = 1
        Public Min As Double = Double.NaN
        Public Max As Double = Double.NaN
        Public MajorUnit As Double = Double.NaN
        Public Format As String
        Public IsDate As Boolean
        Public MajorGrid As Boolean
        Public MinorGrid As Boolean
        Public GridColor As Color = Color.FromArgb(220, 220, 220)
        Public GridWidth As Single = 1
        Public AxisLine As Boolean = True
        Public Labels As Boolean = True
        Public MajorTicks As Boolean = True
        Public MinorTicks As Boolean
        Public Position As Side = Side.Bottom
        Public Reversed As Boolean
        Public LabelAngle As Double
        Public ValueLabels As List(Of KeyValuePair(Of Double, String))
        Public MixedLabels As Boolean      ' numbers and ValueLabels together
        Public CategoryLabels As String()
        Public Visible As Boolean = True
        Public IncludeZero As Boolean
        ' computed
        Public ActualMin As Double = Double.NaN
        Public ActualMax As Double = Double.NaN
        Public ActualUnit As Double = Double.NaN
        Public DataMin As Double = Double.NaN
        Public DataMax As Double = Double.NaN
        Public Extent As Integer           ' room needed outside the plot (labels + title), pixels

        Public Function Span() As Double
            Return ActualMax - ActualMin
        End Function
    End Class

    Friend Class PlotModel
        Public Header As String
        Public HeaderFont As Font
        Public HeaderColor As Color = Color.Black
        Public HeaderBack As Color = Color.Empty
        Public HeaderBack2 As Color = Color.Empty
        Public HeaderBorder As Color = Color.Empty
        Public HeaderBorderWidth As Single
        Public Footer As String
        Public FooterFont As Font
        Public FooterColor As Color = Color.Black
        Public LegendSide As Side = Side.Right
        Public LegendTitle As String
        Public LegendFont As Font
        Public LegendColor As Color = Color.Black
        Public LegendReversed As Boolean
        Public AxisX As New PlotAxis() With {.Position = Side.Bottom}
        Public AxisY As New PlotAxis() With {.Position = Side.Left}
        Public Series As New List(Of PlotSeries)
        Public ClusterFraction As Double = 0.7
        Public Font As Font = SystemFonts.DefaultFont
        Public ForeColor As Color = Color.Black
        Public BackColor As Color = Color.White
        Public PlotBack As Color = Color.Empty
        Public PlotBack2 As Color = Color.Empty
        Public BorderColor As Color = Color.Empty
        Public BorderWidth As Single
        Public PlotMargin As Padding = Padding.Empty
        Public BottomReserve As Integer       ' room under the x axis (range scrollbars), pixels
        Public BeforeSeries As Action(Of Graphics, PlotLayout)
        Public AfterSeries As Action(Of Graphics, PlotLayout)
    End Class

    Friend Class LegendItem
        Public Bounds As RectangleF
        Public Series As PlotSeries
    End Class

    ''' <summary>Result of a layout: where the plot is and how data maps to pixels.</summary>
    Friend Class PlotLayout
        Public Bounds As Rectangle
        Public PlotRect As RectangleF
        Public AxisX As PlotAxis
        Public AxisY As PlotAxis
        Public Series As New List(Of PlotSeries)
        Public LegendItems As New List(Of LegendItem)
        Public ReserveRect As RectangleF      ' strip of BottomReserve under the x axis

        Public Function MapX(x As Double) As Single
            Return MapX(AxisX, x)
        End Function

        Public Function MapX(ax As PlotAxis, x As Double) As Single
            Dim span = ax.Span()
            If span <= 0 OrElse Double.IsNaN(span) Then Return PlotRect.Left
            Dim f = (x - ax.ActualMin) / span
            If ax.Reversed Then f = 1 - f
            Return ClampF(PlotRect.Left + f * PlotRect.Width)
        End Function

        Public Function MapY(y As Double, Optional ax As PlotAxis = Nothing) As Single
            If ax Is Nothing Then ax = AxisY
            Dim span = ax.Span()
            If span <= 0 OrElse Double.IsNaN(span) Then Return PlotRect.Bottom
            Dim f = (y - ax.ActualMin) / span
            If ax.Reversed Then f = 1 - f
            Return ClampF(PlotRect.Bottom - f * PlotRect.Height)
        End Function

        Public Function UnmapX(px As Double) As Double
            Dim f = (px - PlotRect.Left) / Math.Max(1.0F, PlotRect.Width)
            If AxisX.Reversed Then f = 1 - f
            Return AxisX.ActualMin + f * AxisX.Span()
        End Function

        Public Function UnmapY(py As Double) As Double
            Dim f = (PlotRect.Bottom - py) / Math.Max(1.0F, PlotRect.Height)
            If AxisY.Reversed Then f = 1 - f
            Return AxisY.ActualMin + f * AxisY.Span()
        End Function

        Private Shared Function ClampF(v As Double) As Single
            If Double.IsNaN(v) Then Return Single.NaN
            If v > 1000000.0 Then Return 1000000.0F
            If v < -1000000.0 Then Return -1000000.0F
            Return CSng(v)
        End Function
    End Class

    Friend NotInheritable Class PlotPainter
        Private Sub New()
        End Sub

        ''' <summary>FlexChart's "Standard" palette.</summary>
        Public Shared ReadOnly Palette As Color() = {
            Color.FromArgb(&H88, &HBD, &HE6), Color.FromArgb(&HFB, &HB2, &H58), Color.FromArgb(&H90, &HCD, &H97),
            Color.FromArgb(&HF6, &HAA, &HC9), Color.FromArgb(&HBF, &HA5, &H54), Color.FromArgb(&HBC, &H99, &HC7),
            Color.FromArgb(&HED, &HDD, &H46), Color.FromArgb(&HF0, &H7E, &H6E), Color.FromArgb(&H8C, &H8C, &H8C)}

        Public Shared Function PaletteColor(i As Integer) As Color
            Return Palette(((i Mod Palette.Length) + Palette.Length) Mod Palette.Length)
        End Function

        Public Shared Function IsUsable(c As Color) As Boolean
            Return Not c.IsEmpty
        End Function

        ' ---------------------------------------------------------------- numbers and labels

        Public Shared Function NiceStep(range As Double, maxTicks As Double) As Double
            If range <= 0 OrElse Double.IsNaN(range) OrElse Double.IsInfinity(range) Then Return 1
            Dim rough = range / Math.Max(1.0, maxTicks)
            Dim mag = Math.Pow(10, Math.Floor(Math.Log10(rough)))
            Dim f = rough / mag
            Dim nf As Double
            If f <= 1 Then
                nf = 1
            ElseIf f <= 2 Then
                nf = 2
            ElseIf f <= 2.5 Then
                nf = 2.5
            ElseIf f <= 5 Then
                nf = 5
            Else
                nf = 10
            End If
            Return nf * mag
        End Function

        ''' <summary>True if a .NET format string would show the number (has a digit placeholder or is a standard format).</summary>
        Public Shared Function IsNumericFormat(fmt As String) As Boolean
            If String.IsNullOrEmpty(fmt) Then Return False
            If fmt.IndexOf("0"c) >= 0 OrElse fmt.IndexOf("#"c) >= 0 Then Return True
            If fmt.Length <= 3 AndAlso "CcDdEeFfGgNnPpRrXx".IndexOf(fmt(0)) >= 0 Then
                For i = 1 To fmt.Length - 1
                    If Not Char.IsDigit(fmt(i)) Then Return False
                Next
                Return True
            End If
            Return False
        End Function

        Public Shared Function IsDateFormat(fmt As String) As Boolean
            If String.IsNullOrEmpty(fmt) Then Return False
            If fmt.Length = 1 Then Return "dDfFgGmMsStTuUyY".IndexOf(fmt(0)) >= 0
            For Each c In fmt
                If "dMyHhms".IndexOf(c) >= 0 Then Return True
            Next
            Return False
        End Function

        Public Shared Function FormatValue(v As Double, fmt As String, isDate As Boolean) As String
            If Double.IsNaN(v) Then Return ""
            If isDate Then
                Try
                    Dim d = DateTime.FromOADate(v)
                    If IsDateFormat(fmt) Then Return d.ToString(fmt, CultureInfo.CurrentCulture)
                    Return d.ToString("d", CultureInfo.CurrentCulture)
                Catch ex As Exception
                End Try
            End If
            If IsNumericFormat(fmt) Then
                Try
                    Return v.ToString(fmt, CultureInfo.CurrentCulture)
                Catch ex As FormatException
                End Try
            End If
            ' Round away floating noise such as 0.30000000000000004.
            Return Math.Round(v, 10).ToString("G10", CultureInfo.CurrentCulture)
        End Function

        ' ---------------------------------------------------------------- scaling

        Private Shared Sub ScaleAxis(ax As PlotAxis, dataMin As Double, dataMax As Double, lengthPx As Double, pxPerTick As Double, pad As Double, roundEnds As Boolean)
            ax.DataMin = dataMin
            ax.DataMax = dataMax
            If Double.IsNaN(dataMin) OrElse Double.IsNaN(dataMax) Then
                dataMin = 0 : dataMax = If(ax.CategoryLabels IsNot Nothing AndAlso ax.CategoryLabels.Length > 0, ax.CategoryLabels.Length - 1, 10)
            End If
            If ax.IncludeZero Then
                If dataMin > 0 Then dataMin = 0
                If dataMax < 0 Then dataMax = 0
            End If
            dataMin -= pad
            dataMax += pad
            Dim lo = If(Double.IsNaN(ax.Min), dataMin, ax.Min)
            Dim hi = If(Double.IsNaN(ax.Max), dataMax, ax.Max)
            If Not Double.IsNaN(ax.Min) AndAlso Double.IsNaN(ax.Max) AndAlso hi <= lo Then hi = lo + Math.Max(1, Math.Abs(lo) * 0.1)
            If Double.IsNaN(ax.Min) AndAlso Not Double.IsNaN(ax.Max) AndAlso lo >= hi Then lo = hi - Math.Max(1, Math.Abs(hi) * 0.1)
            If hi < lo Then
                Dim t = hi : hi = lo : lo = t
            End If
            If hi = lo Then
                Dim d = If(lo = 0, 1, Math.Abs(lo) * 0.1)
                If Double.IsNaN(ax.Min) Then lo -= d
                If Double.IsNaN(ax.Max) Then hi += d
                If hi = lo Then hi = lo + 1
            End If
            Dim unit = ax.MajorUnit
            Dim maxTicks = Math.Max(2.0, lengthPx / pxPerTick)
            If Double.IsNaN(unit) OrElse unit <= 0 OrElse (hi - lo) / unit > 400 Then
                unit = NiceStep(hi - lo, maxTicks)
            End If
            If roundEnds Then
                If Double.IsNaN(ax.Min) Then lo = Math.Floor(lo / unit + 0.000000001) * unit
                If Double.IsNaN(ax.Max) Then hi = Math.Ceiling(hi / unit - 0.000000001) * unit
                If hi = lo Then hi = lo + unit
            End If
            ax.ActualMin = lo
            ax.ActualMax = hi
            ax.ActualUnit = unit
        End Sub

        Private Shared Function Ticks(ax As PlotAxis) As List(Of Double)
            Dim res As New List(Of Double)
            Dim unit = ax.ActualUnit
            If Double.IsNaN(unit) OrElse unit <= 0 Then Return res
            Dim first = Math.Ceiling(ax.ActualMin / unit - 0.000000001) * unit
            Dim v = first
            Dim n = 0
            While v <= ax.ActualMax + unit * 0.000000001 AndAlso n < 1000
                res.Add(If(Math.Abs(v) < unit * 0.000000001, 0, v))
                n += 1
                v = first + n * unit
            End While
            Return res
        End Function

        Private Class AxisLabel
            Public Value As Double
            Public Text As String
        End Class

        Private Shared Function AxisLabels(ax As PlotAxis) As List(Of AxisLabel)
            Dim res As New List(Of AxisLabel)
            If Not ax.Labels Then Return res
            If ax.ValueLabels IsNot Nothing AndAlso ax.ValueLabels.Count > 0 Then
                For Each kv In ax.ValueLabels
                    If kv.Key >= ax.ActualMin - 0.000000001 AndAlso kv.Key <= ax.ActualMax + 0.000000001 Then res.Add(New AxisLabel With {.Value = kv.Key, .Text = kv.Value})
                Next
                If ax.MixedLabels Then
                    Dim tol = ax.ActualUnit * 0.000001
                    For Each v In Ticks(ax)
                        If Not res.Any(Function(l) Math.Abs(l.Value - v) <= tol) Then res.Add(New AxisLabel With {.Value = v, .Text = FormatValue(v, ax.Format, ax.IsDate)})
                    Next
                    res.Sort(Function(a, b) a.Value.CompareTo(b.Value))
                End If
                Return res
            End If
            If ax.CategoryLabels IsNot Nothing AndAlso ax.CategoryLabels.Length > 0 Then
                Dim stepI = Math.Max(1, CInt(Math.Round(If(Double.IsNaN(ax.MajorUnit) OrElse ax.MajorUnit < 1, 1, ax.MajorUnit))))
                For i = 0 To ax.CategoryLabels.Length - 1 Step stepI
                    If i >= ax.ActualMin - 0.000000001 AndAlso i <= ax.ActualMax + 0.000000001 Then res.Add(New AxisLabel With {.Value = i, .Text = ax.CategoryLabels(i)})
                Next
                Return res
            End If
            For Each v In Ticks(ax)
                res.Add(New AxisLabel With {.Value = v, .Text = FormatValue(v, ax.Format, ax.IsDate)})
            Next
            Return res
        End Function

        ' ---------------------------------------------------------------- stacking and ranges

        Private Shared Sub ComputeStacks(series As List(Of PlotSeries))
            Dim sums As New Dictionary(Of String, Dictionary(Of Double, Double()))
            For Each s In series
                Dim n = s.Count
                s.Base = New Double(n - 1) {}
                s.Top = New Double(n - 1) {}
                Dim key = If(s.AxisY Is Nothing, "", s.AxisY.GetHashCode().ToString()) & "|" & s.StackGroup.ToString(CultureInfo.InvariantCulture)
                Dim d As Dictionary(Of Double, Double()) = Nothing
                If s.Stacked AndAlso Not sums.TryGetValue(key, d) Then
                    d = New Dictionary(Of Double, Double())
                    sums(key) = d
                End If
                For i = 0 To n - 1
                    Dim y = s.Y(i)
                    If Not s.Stacked OrElse Double.IsNaN(y) OrElse Double.IsNaN(s.X(i)) Then
                        s.Base(i) = 0
                        s.Top(i) = y
                    Else
                        Dim acc As Double() = Nothing
                        If Not d.TryGetValue(s.X(i), acc) Then
                            acc = New Double() {0, 0}
                            d(s.X(i)) = acc
                        End If
                        Dim slot = If(y >= 0, 0, 1)
                        s.Base(i) = acc(slot)
                        s.Top(i) = acc(slot) + y
                        acc(slot) = s.Top(i)
                    End If
                Next
            Next
        End Sub

        ''' <summary>Smallest distance between neighbouring x values of bar series (1 if none).</summary>
        Private Shared Function BarSpacing(series As IEnumerable(Of PlotSeries)) As Double
            Dim xs As New SortedSet(Of Double)
            For Each s In series
                If s.IsBar Then
                    For i = 0 To s.Count - 1
                        If Not Double.IsNaN(s.X(i)) Then xs.Add(s.X(i))
                    Next
                End If
            Next
            Dim best = Double.MaxValue
            Dim prev = Double.NaN
            For Each x In xs
                If Not Double.IsNaN(prev) AndAlso x - prev > 0 Then best = Math.Min(best, x - prev)
                prev = x
            Next
            If best = Double.MaxValue Then Return 1
            Return best
        End Function

        Private Shared Sub DataRange(series As IEnumerable(Of PlotSeries), useX As Boolean, ByRef lo As Double, ByRef hi As Double)
            lo = Double.NaN : hi = Double.NaN
            For Each s In series
                Dim n = s.Count
                For i = 0 To n - 1
                    If Double.IsNaN(s.X(i)) OrElse Double.IsNaN(s.Y(i)) OrElse Double.IsInfinity(s.X(i)) OrElse Double.IsInfinity(s.Y(i)) Then Continue For
                    If useX Then
                        Extend(lo, hi, s.X(i))
                    Else
                        Extend(lo, hi, s.Top(i))
                        If s.Stacked OrElse s.IsBar OrElse s.IsArea Then Extend(lo, hi, s.Base(i))
                    End If
                Next
            Next
        End Sub

        Private Shared Sub Extend(ByRef lo As Double, ByRef hi As Double, v As Double)
            If Double.IsNaN(v) OrElse Double.IsInfinity(v) Then Return
            If Double.IsNaN(lo) OrElse v < lo Then lo = v
            If Double.IsNaN(hi) OrElse v > hi Then hi = v
        End Sub

        ''' <summary>Extent of the x values of all series, padded for bars (for range scrollbars).</summary>
        Public Shared Sub XDataExtent(model As PlotModel, ByRef lo As Double, ByRef hi As Double)
            XDataExtent(model.Series, lo, hi)
        End Sub

        Public Shared Sub XDataExtent(series As IEnumerable(Of PlotSeries), ByRef lo As Double, ByRef hi As Double)
            Dim vis = series.Where(Function(s) s.InPlot).ToList()
            DataRange(vis, True, lo, hi)
            If vis.Any(Function(s) s.IsBar) AndAlso Not Double.IsNaN(lo) Then
                Dim pad = BarSpacing(vis) / 2
                lo -= pad : hi += pad
            End If
            If Double.IsNaN(lo) Then lo = 0 : hi = 1
            If hi = lo Then hi = lo + 1
        End Sub

        ' ---------------------------------------------------------------- painting

        Public Shared Function Paint(g As Graphics, bounds As Rectangle, m As PlotModel) As PlotLayout
            Dim lay As New PlotLayout With {.Bounds = bounds, .AxisX = m.AxisX, .AxisY = m.AxisY}
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            Using b As New SolidBrush(If(m.BackColor.IsEmpty OrElse m.BackColor.A = 0, Color.White, m.BackColor))
                g.FillRectangle(b, bounds)
            End Using
            If Not m.BorderColor.IsEmpty AndAlso m.BorderWidth > 0 Then
                Using p As New Pen(m.BorderColor, m.BorderWidth)
                    g.DrawRectangle(p, bounds.X + m.BorderWidth / 2, bounds.Y + m.BorderWidth / 2, bounds.Width - m.BorderWidth, bounds.Height - m.BorderWidth)
                End Using
            End If
            If bounds.Width < 20 OrElse bounds.Height < 20 Then
                lay.PlotRect = New RectangleF(bounds.X, bounds.Y, Math.Max(1, bounds.Width), Math.Max(1, bounds.Height))
                ScaleAll(m, lay)
                Return lay
            End If

            Dim area As RectangleF = New RectangleF(bounds.X + 6, bounds.Y + 6, bounds.Width - 12, bounds.Height - 12)

            ' header and footer
            If Not String.IsNullOrEmpty(m.Header) Then
                Dim f = If(m.HeaderFont, New Font(m.Font.FontFamily, 12.0F, FontStyle.Bold))
                Dim sz = g.MeasureString(m.Header, f, CInt(area.Width))
                Dim r As New RectangleF(area.X, area.Y, area.Width, sz.Height + 4)
                If Not m.HeaderBack.IsEmpty AndAlso m.HeaderBack.A > 0 Then
                    Dim hr As New RectangleF(area.X + (area.Width - sz.Width) / 2 - 6, area.Y, sz.Width + 12, sz.Height + 4)
                    Using br = MakeBrush(hr, m.HeaderBack, m.HeaderBack2)
                        g.FillRectangle(br, hr)
                    End Using
                    If Not m.HeaderBorder.IsEmpty AndAlso m.HeaderBorderWidth > 0 Then
                        Using p As New Pen(m.HeaderBorder, m.HeaderBorderWidth)
                            g.DrawRectangle(p, hr.X, hr.Y, hr.Width, hr.Height)
                        End Using
                    End If
                End If
                DrawText(g, m.Header, f, If(m.HeaderColor.IsEmpty, m.ForeColor, m.HeaderColor), r, StringAlignment.Center, StringAlignment.Center)
                area = New RectangleF(area.X, area.Y + r.Height + 4, area.Width, area.Height - r.Height - 4)
            End If
            If Not String.IsNullOrEmpty(m.Footer) Then
                Dim f = If(m.FooterFont, m.Font)
                Dim sz = g.MeasureString(m.Footer, f, CInt(area.Width))
                Dim r As New RectangleF(area.X, area.Bottom - sz.Height - 2, area.Width, sz.Height + 2)
                DrawText(g, m.Footer, f, If(m.FooterColor.IsEmpty, m.ForeColor, m.FooterColor), r, StringAlignment.Center, StringAlignment.Center)
                area = New RectangleF(area.X, area.Y, area.Width, area.Height - r.Height - 2)
            End If

            ' legend
            area = LayoutLegend(g, m, lay, area)

            ' scale with a first guess of the plot size, then measure labels and scale again
            Dim guess As New RectangleF(area.X + 50, area.Y + 10, Math.Max(10, area.Width - 70), Math.Max(10, area.Height - 50))
            lay.PlotRect = guess
            ScaleAll(m, lay)
            Dim leftExt = 0, rightExt = 0, bottomExt = 0, topExt = 0
            MeasureAxes(g, m, lay, leftExt, rightExt, bottomExt, topExt)
            Dim pm = m.PlotMargin
            Dim l = If(pm.Left > 0, pm.Left, leftExt + 8)
            Dim t = If(pm.Top > 0, pm.Top, topExt + 10)
            Dim rr = If(pm.Right > 0, pm.Right, rightExt + 14)
            Dim bb = If(pm.Bottom > 0, pm.Bottom, bottomExt + 6) + m.BottomReserve
            lay.PlotRect = New RectangleF(area.X + l, area.Y + t, Math.Max(10, area.Width - l - rr), Math.Max(10, area.Height - t - bb))
            ScaleAll(m, lay)
            If m.BottomReserve > 0 Then
                lay.ReserveRect = New RectangleF(lay.PlotRect.X, area.Bottom - m.BottomReserve, lay.PlotRect.Width, m.BottomReserve)
            End If

            ' plot background
            If Not m.PlotBack.IsEmpty AndAlso m.PlotBack.A > 0 Then
                Using br = MakeBrush(lay.PlotRect, m.PlotBack, m.PlotBack2)
                    g.FillRectangle(br, lay.PlotRect)
                End Using
            End If

            DrawAxes(g, m, lay)
            If m.BeforeSeries IsNot Nothing Then m.BeforeSeries(g, lay)

            Dim state = g.Save()
            g.SetClip(RectangleF.Inflate(lay.PlotRect, 1, 1))
            DrawSeries(g, m, lay)
            g.Restore(state)
            DrawDataLabels(g, m, lay)
            If m.AfterSeries IsNot Nothing Then m.AfterSeries(g, lay)
            Return lay
        End Function

        Private Shared Function MakeBrush(r As RectangleF, c1 As Color, c2 As Color) As Brush
            If c2.IsEmpty OrElse c2 = c1 OrElse r.Width < 1 OrElse r.Height < 1 Then Return New SolidBrush(c1)
            Return New LinearGradientBrush(r, c1, c2, LinearGradientMode.ForwardDiagonal)
        End Function

        Public Shared Sub DrawText(g As Graphics, s As String, f As Font, c As Color, r As RectangleF, h As StringAlignment, v As StringAlignment)
            Using sf As New StringFormat With {.Alignment = h, .LineAlignment = v}
                Using b As New SolidBrush(If(c.IsEmpty, Color.Black, c))
                    g.DrawString(s, f, b, r, sf)
                End Using
            End Using
        End Sub

        Private Shared Function LayoutLegend(g As Graphics, m As PlotModel, lay As PlotLayout, area As RectangleF) As RectangleF
            Dim items = m.Series.Where(Function(s) s.InLegend AndAlso Not String.IsNullOrEmpty(s.Name)).ToList()
            If m.LegendReversed Then items.Reverse()
            If m.LegendSide = Side.None OrElse items.Count = 0 Then Return area
            Dim f = If(m.LegendFont, m.Font)
            Dim lineH = Math.Max(16.0F, g.MeasureString("Ag", f).Height + 2)
            Dim widths = items.Select(Function(s) g.MeasureString(s.Name, f).Width + 26).ToList()
            Dim titleH = 0.0F
            If Not String.IsNullOrEmpty(m.LegendTitle) Then titleH = lineH
            If m.LegendSide = Side.Left OrElse m.LegendSide = Side.Right Then
                Dim w = Math.Min(area.Width / 3, Math.Max(widths.Max(), If(titleH > 0, g.MeasureString(m.LegendTitle, f).Width, 0)) + 8)
                Dim h = titleH + items.Count * lineH
                Dim x = If(m.LegendSide = Side.Right, area.Right - w, area.X)
                Dim y = area.Y + Math.Max(0, (area.Height - h) / 2)
                If titleH > 0 Then
                    DrawText(g, m.LegendTitle, New Font(f, FontStyle.Bold), m.LegendColor, New RectangleF(x, y, w, lineH), StringAlignment.Near, StringAlignment.Center)
                    y += titleH
                End If
                For i = 0 To items.Count - 1
                    Dim r As New RectangleF(x, y + i * lineH, w, lineH)
                    DrawLegendItem(g, items(i), f, m.LegendColor, r)
                    lay.LegendItems.Add(New LegendItem With {.Bounds = r, .Series = items(i)})
                Next
                If m.LegendSide = Side.Right Then Return New RectangleF(area.X, area.Y, area.Width - w - 6, area.Height)
                Return New RectangleF(area.X + w + 6, area.Y, area.Width - w - 6, area.Height)
            Else
                ' rows of items, wrapped to the width
                Dim rows As New List(Of List(Of Integer))
                Dim cur As New List(Of Integer)
                Dim curW = 0.0F
                For i = 0 To items.Count - 1
                    If cur.Count > 0 AndAlso curW + widths(i) > area.Width Then
                        rows.Add(cur) : cur = New List(Of Integer) : curW = 0
                    End If
                    cur.Add(i) : curW += widths(i) + 8
                Next
                rows.Add(cur)
                Dim h = titleH + rows.Count * lineH
                Dim y = If(m.LegendSide = Side.Top, area.Y, area.Bottom - h)
                If titleH > 0 Then
                    DrawText(g, m.LegendTitle, New Font(f, FontStyle.Bold), m.LegendColor, New RectangleF(area.X, y, area.Width, lineH), StringAlignment.Center, StringAlignment.Center)
                    y += titleH
                End If
                For Each row In rows
                    Dim rw = row.Sum(Function(i) widths(i) + 8)
                    Dim x = area.X + Math.Max(0, (area.Width - rw) / 2)
                    For Each i In row
                        Dim r As New RectangleF(x, y, widths(i), lineH)
                        DrawLegendItem(g, items(i), f, m.LegendColor, r)
                        lay.LegendItems.Add(New LegendItem With {.Bounds = r, .Series = items(i)})
                        x += widths(i) + 8
                    Next
                    y += lineH
                Next
                If m.LegendSide = Side.Top Then Return New RectangleF(area.X, area.Y + h + 4, area.Width, area.Height - h - 4)
                Return New RectangleF(area.X, area.Y, area.Width, area.Height - h - 4)
            End If
        End Function

        Private Shared Sub DrawLegendItem(g As Graphics, s As PlotSeries, f As Font, textColor As Color, r As RectangleF)
            Dim stroke = SeriesStroke(s)
            Dim fill = SeriesFill(s)
            Dim cy = r.Y + r.Height / 2
            Dim faded = Not s.InPlot
            If faded Then
                stroke = Color.FromArgb(90, stroke) : fill = Color.FromArgb(90, fill)
            End If
            If s.IsBar OrElse s.IsArea Then
                Using b As New SolidBrush(fill)
                    g.FillRectangle(b, r.X + 3, cy - 5, 14, 10)
                End Using
                Using p As New Pen(stroke, 1)
                    g.DrawRectangle(p, r.X + 3, cy - 5, 14, 10)
                End Using
            Else
                If s.HasLine Then
                    Using p As New Pen(stroke, Math.Max(1, Math.Min(4, s.StrokeWidth)))
                        g.DrawLine(p, r.X + 1, cy, r.X + 19, cy)
                    End Using
                End If
                If s.HasSymbols OrElse Not s.HasLine Then DrawSymbol(g, r.X + 10, cy, Math.Min(10, Math.Max(6, s.SymbolSize)), fill, stroke)
            End If
            DrawText(g, s.Name, f, If(faded, Color.Gray, textColor), New RectangleF(r.X + 22, r.Y, r.Width - 22, r.Height), StringAlignment.Near, StringAlignment.Center)
        End Sub

        Public Shared Function SeriesStroke(s As PlotSeries) As Color
            If s.Selected AndAlso Not s.SelectionColor.IsEmpty Then Return s.SelectionColor
            If Not s.Stroke.IsEmpty Then Return s.Stroke
            If Not s.Fill.IsEmpty AndAlso s.Fill.A > 0 Then Return s.Fill
            Return PaletteColor(s.Index)
        End Function

        Public Shared Function SeriesFill(s As PlotSeries) As Color
            If Not s.Fill.IsEmpty Then Return s.Fill
            If Not s.Stroke.IsEmpty AndAlso s.Stroke.A > 0 Then Return s.Stroke
            Return PaletteColor(s.Index)
        End Function

        Private Shared Sub ScaleAll(m As PlotModel, lay As PlotLayout)
            Dim vis = m.Series.Where(Function(s) s.InPlot).ToList()
            ComputeStacks(m.Series)
            Dim anyBar = vis.Any(Function(s) s.IsBar)
            Dim xlo, xhi As Double
            DataRange(vis, True, xlo, xhi)
            Dim pad = If(anyBar AndAlso Not Double.IsNaN(xlo), BarSpacing(vis) / 2, 0)
            If m.AxisX.CategoryLabels IsNot Nothing AndAlso m.AxisX.CategoryLabels.Length > 0 AndAlso Double.IsNaN(xlo) Then
                xlo = 0 : xhi = m.AxisX.CategoryLabels.Length - 1
            End If
            m.AxisX.IsDate = m.AxisX.IsDate OrElse (vis.Count > 0 AndAlso vis.All(Function(s) s.XIsDate))
            ScaleAxis(m.AxisX, xlo, xhi, lay.PlotRect.Width, 90, pad, Not anyBar AndAlso m.AxisX.CategoryLabels Is Nothing)

            Dim primary = vis.Where(Function(s) s.AxisY Is Nothing).ToList()
            Dim ylo, yhi As Double
            DataRange(primary, False, ylo, yhi)
            m.AxisY.IncludeZero = primary.Any(Function(s) s.IsBar OrElse s.IsArea)
            ScaleAxis(m.AxisY, ylo, yhi, lay.PlotRect.Height, 45, 0, True)
            For Each ax In SecondaryAxes(m)
                Dim own = vis.Where(Function(s) s.AxisY Is ax).ToList()
                DataRange(own, False, ylo, yhi)
                ax.IncludeZero = own.Any(Function(s) s.IsBar OrElse s.IsArea)
                ScaleAxis(ax, ylo, yhi, lay.PlotRect.Height, 45, 0, True)
            Next
        End Sub

        Private Shared Function SecondaryAxes(m As PlotModel) As List(Of PlotAxis)
            Dim res As New List(Of PlotAxis)
            For Each s In m.Series
                If s.AxisY IsNot Nothing AndAlso s.AxisY IsNot m.AxisY AndAlso Not res.Contains(s.AxisY) Then res.Add(s.AxisY)
            Next
            Return res
        End Function

        Private Shared Function LabelFontOf(m As PlotModel, ax As PlotAxis) As Font
            Return If(ax.LabelFont, m.Font)
        End Function

        Private Shared Function TitleFontOf(m As PlotModel, ax As PlotAxis) As Font
            Return If(ax.TitleFont, m.Font)
        End Function

        Private Shared Sub MeasureAxes(g As Graphics, m As PlotModel, lay As PlotLayout, ByRef leftExt As Integer, ByRef rightExt As Integer, ByRef bottomExt As Integer, ByRef topExt As Integer)
            Dim axes As New List(Of PlotAxis) From {m.AxisY}
            axes.AddRange(SecondaryAxes(m))
            Dim rightCount = 0
            For Each ax In axes
                If Not ax.Visible OrElse ax.Position = Side.None Then ax.Extent = 0 : Continue For
                Dim f = LabelFontOf(m, ax)
                Dim w = 0.0F
                For Each lb In AxisLabels(ax)
                    w = Math.Max(w, g.MeasureString(lb.Text, f).Width)
                Next
                Dim ext = CInt(w) + 8
                If Not String.IsNullOrEmpty(ax.Title) Then ext += CInt(g.MeasureString(ax.Title, TitleFontOf(m, ax)).Height) + 4
                ax.Extent = ext
                Dim onRight = ax.Position = Side.Right OrElse (ax IsNot m.AxisY AndAlso ax.Position <> Side.Left)
                If onRight Then
                    rightExt += ext : rightCount += 1
                Else
                    leftExt += ext
                End If
            Next
            If m.AxisX.Visible AndAlso m.AxisX.Position <> Side.None Then
                Dim f = LabelFontOf(m, m.AxisX)
                Dim h = g.MeasureString("Ag", f).Height
                If m.AxisX.LabelAngle <> 0 Then
                    Dim w = 0.0F
                    For Each lb In AxisLabels(m.AxisX)
                        w = Math.Max(w, g.MeasureString(lb.Text, f).Width)
                    Next
                    Dim a = Math.Abs(m.AxisX.LabelAngle) * Math.PI / 180
                    h = CSng(Math.Min(200, w * Math.Sin(a) + h * Math.Cos(a)))
                End If
                Dim ext = CInt(h) + 8
                If Not String.IsNullOrEmpty(m.AxisX.Title) Then ext += CInt(g.MeasureString(m.AxisX.Title, TitleFontOf(m, m.AxisX)).Height) + 4
                m.AxisX.Extent = ext
                If m.AxisX.Position = Side.Top Then topExt += ext Else bottomExt += ext
                ' room for half of the last label
                If rightCount = 0 Then
                    Dim lbs = AxisLabels(m.AxisX)
                    If lbs.Count > 0 Then rightExt = Math.Max(rightExt, CInt(g.MeasureString(lbs.Last().Text, f).Width / 2))
                End If
            End If
        End Sub

        Private Shared Sub DrawAxes(g As Graphics, m As PlotModel, lay As PlotLayout)
            Dim pr = lay.PlotRect
            ' x axis
            Dim ax = m.AxisX
            Dim xLabels = AxisLabels(ax)
            If ax.MajorGrid Then
                Using p As New Pen(ax.GridColor, ax.GridWidth)
                    For Each v In If(ax.ValueLabels IsNot Nothing OrElse ax.CategoryLabels IsNot Nothing, xLabels.Select(Function(l) l.Value).ToList(), Ticks(ax))
                        Dim x = lay.MapX(v)
                        g.DrawLine(p, x, pr.Top, x, pr.Bottom)
                    Next
                End Using
            End If
            For Each yax In {m.AxisY}.Concat(SecondaryAxes(m)).Take(1)
                If yax.MajorGrid Then
                    Using p As New Pen(yax.GridColor, yax.GridWidth)
                        For Each v In Ticks(yax)
                            Dim y = lay.MapY(v, yax)
                            g.DrawLine(p, pr.Left, y, pr.Right, y)
                        Next
                    End Using
                End If
            Next

            If ax.Visible AndAlso ax.Position <> Side.None Then
                Dim atTop = ax.Position = Side.Top
                Dim yLine = If(atTop, pr.Top, pr.Bottom)
                Dim lineColor = If(ax.LineColor.IsEmpty, Color.FromArgb(110, 110, 110), ax.LineColor)
                Using p As New Pen(lineColor, ax.LineWidth)
                    If ax.AxisLine Then g.DrawLine(p, pr.Left, yLine, pr.Right, yLine)
                    If ax.MajorTicks Then
                        For Each lb In xLabels
                            Dim x = lay.MapX(lb.Value)
                            g.DrawLine(p, x, yLine, x, yLine + If(atTop, -4, 4))
                        Next
                    End If
                End Using
                Dim f = LabelFontOf(m, ax)
                Dim lc = If(ax.LabelColor.IsEmpty, m.ForeColor, ax.LabelColor)
                Dim lastRight = Single.MinValue
                Dim lh = g.MeasureString("Ag", f).Height
                For Each lb In xLabels
                    If String.IsNullOrEmpty(lb.Text) Then Continue For
                    Dim x = lay.MapX(lb.Value)
                    Dim sz = g.MeasureString(lb.Text, f)
                    If ax.LabelAngle = 0 Then
                        If x - sz.Width / 2 < lastRight + 2 Then Continue For  ' skip overlapping labels
                        Dim r As New RectangleF(x - sz.Width / 2, If(atTop, yLine - 6 - sz.Height, yLine + 5), sz.Width + 1, sz.Height)
                        DrawText(g, lb.Text, f, lc, r, StringAlignment.Center, StringAlignment.Near)
                        lastRight = x + sz.Width / 2
                    Else
                        Dim st = g.Save()
                        g.TranslateTransform(x, yLine + 6)
                        g.RotateTransform(CSng(-ax.LabelAngle))
                        Using b As New SolidBrush(lc)
                            If ax.LabelAngle > 0 Then
                                g.DrawString(lb.Text, f, b, -sz.Width, -lh / 2)
                            Else
                                g.DrawString(lb.Text, f, b, 0, -lh / 2)
                            End If
                        End Using
                        g.Restore(st)
                    End If
                Next
                If Not String.IsNullOrEmpty(ax.Title) Then
                    Dim tf = TitleFontOf(m, ax)
                    Dim th = g.MeasureString(ax.Title, tf).Height
                    Dim ty = If(atTop, pr.Top - ax.Extent, pr.Bottom + ax.Extent - th)
                    DrawText(g, ax.Title, tf, If(ax.TitleColor.IsEmpty, m.ForeColor, ax.TitleColor), New RectangleF(pr.Left, ty, pr.Width, th), StringAlignment.Center, StringAlignment.Near)
                End If
            End If

            ' y axes
            Dim leftOffset = 0.0F, rightOffset = 0.0F
            For Each yax In {m.AxisY}.Concat(SecondaryAxes(m))
                If Not yax.Visible OrElse yax.Position = Side.None Then Continue For
                Dim onRight = yax.Position = Side.Right OrElse (yax IsNot m.AxisY AndAlso yax.Position <> Side.Left)
                Dim xLine = If(onRight, pr.Right + rightOffset, pr.Left - leftOffset)
                Dim lineColor = If(yax.LineColor.IsEmpty, Color.FromArgb(110, 110, 110), yax.LineColor)
                Dim labels = AxisLabels(yax)
                Using p As New Pen(lineColor, yax.LineWidth)
                    If yax.AxisLine Then g.DrawLine(p, xLine, pr.Top, xLine, pr.Bottom)
                    If yax.MajorTicks Then
                        For Each lb In labels
                            Dim y = lay.MapY(lb.Value, yax)
                            g.DrawLine(p, xLine, y, xLine + If(onRight, 4, -4), y)
                        Next
                    End If
                End Using
                Dim f = LabelFontOf(m, yax)
                Dim lc = If(yax.LabelColor.IsEmpty, m.ForeColor, yax.LabelColor)
                Dim lastTop = Single.MaxValue
                For Each lb In labels
                    If String.IsNullOrEmpty(lb.Text) Then Continue For
                    Dim y = lay.MapY(lb.Value, yax)
                    Dim sz = g.MeasureString(lb.Text, f)
                    If y + sz.Height / 2 > lastTop - 1 Then Continue For
                    Dim r As RectangleF
                    If onRight Then
                        r = New RectangleF(xLine + 5, y - sz.Height / 2, sz.Width + 1, sz.Height)
                        DrawText(g, lb.Text, f, lc, r, StringAlignment.Near, StringAlignment.Center)
                    Else
                        r = New RectangleF(xLine - 6 - sz.Width, y - sz.Height / 2, sz.Width + 1, sz.Height)
                        DrawText(g, lb.Text, f, lc, r, StringAlignment.Far, StringAlignment.Center)
                    End If
                    lastTop = y - sz.Height / 2
                Next
                If Not String.IsNullOrEmpty(yax.Title) Then
                    Dim tf = TitleFontOf(m, yax)
                    Dim th = g.MeasureString(yax.Title, tf).Height
                    Dim cx = If(onRight, xLine + yax.Extent - th / 2, xLine - yax.Extent + th / 2)
                    Dim st = g.Save()
                    g.TranslateTransform(cx, pr.Top + pr.Height / 2)
                    g.RotateTransform(-90)
                    DrawText(g, yax.Title, tf, If(yax.TitleColor.IsEmpty, m.ForeColor, yax.TitleColor), New RectangleF(-pr.Height / 2, -th / 2, pr.Height, th), StringAlignment.Center, StringAlignment.Center)
                    g.Restore(st)
                End If
                If onRight Then rightOffset += yax.Extent Else leftOffset += yax.Extent
            Next
        End Sub

        Private Shared Sub DrawSeries(g As Graphics, m As PlotModel, lay As PlotLayout)
            Dim vis = m.Series.Where(Function(s) s.InPlot).ToList()
            lay.Series.AddRange(m.Series)
            ' bar slots: one per series, or one per stacking group when stacked
            Dim barSeries = vis.Where(Function(s) s.IsBar).ToList()
            Dim slotKeys As New List(Of String)
            For Each s In barSeries
                Dim k = If(s.Stacked, "g" & s.StackGroup.ToString(CultureInfo.InvariantCulture), "s" & s.Index.ToString(CultureInfo.InvariantCulture))
                If Not slotKeys.Contains(k) Then slotKeys.Add(k)
            Next
            Dim spacing = BarSpacing(vis)
            Dim clusterW = Math.Abs(lay.MapX(lay.AxisX.ActualMin + spacing) - lay.MapX(lay.AxisX.ActualMin)) * m.ClusterFraction
            Dim slotW = CSng(clusterW / Math.Max(1, slotKeys.Count))

            ' areas first, then bars, then lines and symbols
            For Each s In vis.OrderBy(Function(x) If(x.IsArea, 0, If(x.IsBar, 1, 2)))
                Dim n = s.Count
                Dim ax = If(s.AxisY, m.AxisY)
                Dim stroke = SeriesStroke(s)
                Dim fill = SeriesFill(s)
                s.ColorUsed = stroke : s.FillUsed = fill
                s.ScreenPoints = New PointF(n - 1) {}
                For i = 0 To n - 1
                    If Double.IsNaN(s.X(i)) OrElse Double.IsNaN(s.Top(i)) Then
                        s.ScreenPoints(i) = New PointF(Single.NaN, Single.NaN)
                    Else
                        s.ScreenPoints(i) = New PointF(lay.MapX(s.X(i)), lay.MapY(s.Top(i), ax))
                    End If
                Next
                Dim width = If(s.Selected, s.StrokeWidth + 1, s.StrokeWidth)
                If s.IsBar Then
                    Dim k = If(s.Stacked, "g" & s.StackGroup.ToString(CultureInfo.InvariantCulture), "s" & s.Index.ToString(CultureInfo.InvariantCulture))
                    Dim slot = slotKeys.IndexOf(k)
                    s.BarRects = New RectangleF(n - 1) {}
                    Using b As New SolidBrush(fill), p As New Pen(stroke, Math.Max(0, Math.Min(width, 2)))
                        For i = 0 To n - 1
                            Dim pt = s.ScreenPoints(i)
                            If Single.IsNaN(pt.X) Then Continue For
                            Dim baseV = Math.Max(ax.ActualMin, Math.Min(ax.ActualMax, s.Base(i)))
                            Dim y0 = lay.MapY(baseV, ax)
                            Dim left = pt.X - CSng(clusterW / 2) + slot * slotW
                            Dim r As New RectangleF(left, Math.Min(y0, pt.Y), slotW, Math.Abs(y0 - pt.Y))
                            s.BarRects(i) = r
                            If r.Height < 0.5F Then Continue For
                            g.FillRectangle(b, r)
                            If width > 0 AndAlso Not s.Stroke.IsEmpty Then g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
                        Next
                    End Using
                    Continue For
                End If
                Dim segs = Segments(s)
                For Each seg In segs
                    Dim pts = seg
                    If s.Kind = PlotKind.StepLine OrElse s.Kind = PlotKind.StepSymbols OrElse s.Kind = PlotKind.StepArea Then pts = StepPoints(seg)
                    If s.IsArea AndAlso pts.Length > 1 Then
                        Dim poly As New List(Of PointF)
                        Dim yBase = lay.MapY(Math.Max(ax.ActualMin, Math.Min(ax.ActualMax, 0)), ax)
                        poly.Add(New PointF(pts(0).X, yBase))
                        poly.AddRange(pts)
                        poly.Add(New PointF(pts(pts.Length - 1).X, yBase))
                        Using b As New SolidBrush(Color.FromArgb(If(fill.A = 255, 200, fill.A), fill))
                            g.FillPolygon(b, poly.ToArray())
                        End Using
                    End If
                    If pts.Length > 1 AndAlso width > 0 Then
                        Using p As New Pen(stroke, width)
                            If s.Dash IsNot Nothing AndAlso s.Dash.Length > 1 AndAlso s.Dash.All(Function(d) d > 0) Then p.DashPattern = s.Dash
                            p.LineJoin = LineJoin.Round
                            If (s.Kind = PlotKind.Spline OrElse s.Kind = PlotKind.SplineSymbols OrElse s.Kind = PlotKind.SplineArea) AndAlso pts.Length > 2 Then
                                g.DrawCurve(p, pts, 0.5F)
                            Else
                                g.DrawLines(p, pts)
                            End If
                        End Using
                    End If
                Next
                If s.HasSymbols OrElse (s.Kind <> PlotKind.Scatter AndAlso s.ShowSymbols AndAlso n = 1 AndAlso s.HasLine AndAlso Not s.IsArea) Then
                    For Each pt In s.ScreenPoints
                        If Single.IsNaN(pt.X) Then Continue For
                        DrawSymbol(g, pt.X, pt.Y, Math.Max(3, s.SymbolSize), fill, stroke)
                    Next
                End If
            Next
        End Sub

        Private Shared Function Segments(s As PlotSeries) As List(Of PointF())
            Dim res As New List(Of PointF())
            Dim cur As New List(Of PointF)
            For Each pt In s.ScreenPoints
                If Single.IsNaN(pt.X) OrElse Single.IsNaN(pt.Y) Then
                    If cur.Count > 0 Then res.Add(cur.ToArray()) : cur.Clear()
                Else
                    cur.Add(pt)
                End If
            Next
            If cur.Count > 0 Then res.Add(cur.ToArray())
            Return res
        End Function

        Private Shared Function StepPoints(pts As PointF()) As PointF()
            If pts.Length < 2 Then Return pts
            Dim res As New List(Of PointF)
            For i = 0 To pts.Length - 1
                If i > 0 Then res.Add(New PointF(pts(i).X, pts(i - 1).Y))
                res.Add(pts(i))
            Next
            Return res.ToArray()
        End Function

        Public Shared Sub DrawSymbol(g As Graphics, x As Single, y As Single, size As Single, fill As Color, stroke As Color)
            Dim r As New RectangleF(x - size / 2, y - size / 2, size, size)
            Using b As New SolidBrush(fill)
                g.FillEllipse(b, r)
            End Using
            Using p As New Pen(stroke, 1)
                g.DrawEllipse(p, r)
            End Using
        End Sub

        Private Shared Sub DrawDataLabels(g As Graphics, m As PlotModel, lay As PlotLayout)
            For Each s In m.Series
                If Not s.InPlot OrElse s.LabelSide = LabelSide.None OrElse s.LabelText Is Nothing OrElse s.ScreenPoints Is Nothing Then Continue For
                Dim f = If(s.LabelFont, m.Font)
                For i = 0 To s.ScreenPoints.Length - 1
                    Dim pt = s.ScreenPoints(i)
                    If Single.IsNaN(pt.X) OrElse Not lay.PlotRect.Contains(pt.X, Math.Max(lay.PlotRect.Top, Math.Min(lay.PlotRect.Bottom, pt.Y))) Then Continue For
                    Dim text As String = s.LabelText(i)
                    If String.IsNullOrEmpty(text) Then Continue For
                    Dim sz = g.MeasureString(text, f)
                    Dim off = 4 + Math.Max(0, s.LabelOffset)
                    Dim r As RectangleF
                    Select Case s.LabelSide
                        Case LabelSide.Top : r = New RectangleF(pt.X - sz.Width / 2, pt.Y - off - sz.Height, sz.Width, sz.Height)
                        Case LabelSide.Bottom : r = New RectangleF(pt.X - sz.Width / 2, pt.Y + off, sz.Width, sz.Height)
                        Case LabelSide.Left : r = New RectangleF(pt.X - off - sz.Width, pt.Y - sz.Height / 2, sz.Width, sz.Height)
                        Case LabelSide.Right : r = New RectangleF(pt.X + off, pt.Y - sz.Height / 2, sz.Width, sz.Height)
                        Case Else : r = New RectangleF(pt.X - sz.Width / 2, pt.Y - sz.Height / 2, sz.Width, sz.Height)
                    End Select
                    If s.LabelBorder Then
                        Using b As New SolidBrush(Color.FromArgb(230, Color.White)), p As New Pen(Color.Gray)
                            g.FillRectangle(b, r)
                            g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
                        End Using
                    End If
                    DrawText(g, text, f, s.LabelColor, r, StringAlignment.Center, StringAlignment.Center)
                Next
            Next
        End Sub

        ' ---------------------------------------------------------------- hit testing

        ''' <summary>Series (and point index) under a pixel, or Nothing.</summary>
        Public Shared Function HitSeries(lay As PlotLayout, pt As Point, ByRef pointIndex As Integer) As PlotSeries
            pointIndex = -1
            If lay Is Nothing Then Return Nothing
            Dim best As PlotSeries = Nothing
            Dim bestD = 8.0
            For Each s In lay.Series
                If Not s.InPlot OrElse s.ScreenPoints Is Nothing Then Continue For
                If s.BarRects IsNot Nothing Then
                    For i = 0 To s.BarRects.Length - 1
                        Dim r = s.BarRects(i)
                        r.Inflate(1, 1)
                        If r.Contains(pt) Then pointIndex = i : Return s
                    Next
                    Continue For
                End If
                Dim pts = s.ScreenPoints
                For i = 0 To pts.Length - 1
                    If Single.IsNaN(pts(i).X) Then Continue For
                    Dim d = Math.Sqrt((pts(i).X - pt.X) ^ 2 + (pts(i).Y - pt.Y) ^ 2)
                    If d < bestD Then bestD = d : best = s : pointIndex = i
                    If i > 0 AndAlso s.HasLine AndAlso Not Single.IsNaN(pts(i - 1).X) Then
                        Dim ds = SegmentDistance(pt, pts(i - 1), pts(i))
                        If ds < Math.Min(bestD, 5) Then
                            bestD = ds : best = s
                            pointIndex = If(Math.Abs(pts(i - 1).X - pt.X) < Math.Abs(pts(i).X - pt.X), i - 1, i)
                        End If
                    End If
                Next
            Next
            Return best
        End Function

        Private Shared Function SegmentDistance(p As Point, a As PointF, b As PointF) As Double
            Dim dx = b.X - a.X, dy = b.Y - a.Y
            Dim len2 = dx * dx + dy * dy
            If len2 < 0.0001 Then Return Math.Sqrt((p.X - a.X) ^ 2 + (p.Y - a.Y) ^ 2)
            Dim t = Math.Max(0, Math.Min(1, ((p.X - a.X) * dx + (p.Y - a.Y) * dy) / len2))
            Dim cx = a.X + t * dx, cy = a.Y + t * dy
            Return Math.Sqrt((p.X - cx) ^ 2 + (p.Y - cy) ^ 2)
        End Function
    End Class

    ''' <summary>IRenderEngine over a GDI+ Graphics (what Rendering/Rendered handlers draw with).</summary>
    Friend Class GdiRenderEngine
        Implements C1.Chart.IRenderEngine

        Private ReadOnly _g As Graphics
        Private _fill As Brush = New SolidBrush(Color.Transparent)
        Private _stroke As Color = Color.Black
        Private _strokeWidth As Single = 1
        Private _pattern As Single()
        Private _font As Font
        Private _textColor As Color = Color.Black

        Public Sub New(g As Graphics, font As Font)
            _g = g
            _font = font
        End Sub

        Private Shared Function ToColor(o As Object, fallback As Color) As Color
            If o Is Nothing Then Return Color.Transparent
            If TypeOf o Is Color Then Return DirectCast(o, Color)
            If TypeOf o Is SolidBrush Then Return DirectCast(o, SolidBrush).Color
            If TypeOf o Is Pen Then Return DirectCast(o, Pen).Color
            If TypeOf o Is Integer Then Return Color.FromArgb(CInt(o))
            If TypeOf o Is UInteger Then Return Color.FromArgb(BitConverter.ToInt32(BitConverter.GetBytes(CUInt(o)), 0))
            Return fallback
        End Function

        Public Sub SetFill(fill As Object) Implements C1.Chart.IRenderEngine.SetFill
            If TypeOf fill Is Brush AndAlso Not TypeOf fill Is SolidBrush Then
                _fill = DirectCast(fill, Brush)
            Else
                _fill = New SolidBrush(ToColor(fill, Color.Transparent))
            End If
        End Sub

        Public Sub SetStroke(stroke As Object) Implements C1.Chart.IRenderEngine.SetStroke
            _stroke = ToColor(stroke, Color.Black)
            If TypeOf stroke Is Pen Then _strokeWidth = DirectCast(stroke, Pen).Width
        End Sub

        Public Sub SetStrokeThickness(thickness As Double) Implements C1.Chart.IRenderEngine.SetStrokeThickness
            _strokeWidth = CSng(thickness)
        End Sub

        Public Sub SetStrokePattern(pattern As Single()) Implements C1.Chart.IRenderEngine.SetStrokePattern
            _pattern = pattern
        End Sub

        Public Sub SetFont(font As Font) Implements C1.Chart.IRenderEngine.SetFont
            If font IsNot Nothing Then _font = font
        End Sub

        Public Sub SetTextFill(fill As Object) Implements C1.Chart.IRenderEngine.SetTextFill
            _textColor = ToColor(fill, Color.Black)
        End Sub

        Private Function MakePen() As Pen
            Dim p As New Pen(_stroke, _strokeWidth)
            If _pattern IsNot Nothing AndAlso _pattern.Length > 1 AndAlso _pattern.All(Function(d) d > 0) Then p.DashPattern = _pattern
            Return p
        End Function

        Private Shared Function Ok(ParamArray v As Double()) As Boolean
            For Each d In v
                If Double.IsNaN(d) OrElse Double.IsInfinity(d) OrElse Math.Abs(d) > 10000000.0 Then Return False
            Next
            Return True
        End Function

        Public Sub DrawRect(x As Double, y As Double, w As Double, h As Double) Implements C1.Chart.IRenderEngine.DrawRect
            If Not Ok(x, y, w, h) Then Return
            If w < 0 Then x += w : w = -w
            If h < 0 Then y += h : h = -h
            _g.FillRectangle(_fill, CSng(x), CSng(y), CSng(w), CSng(h))
            If _stroke.A > 0 AndAlso _strokeWidth > 0 Then
                Using p = MakePen()
                    _g.DrawRectangle(p, CSng(x), CSng(y), CSng(w), CSng(h))
                End Using
            End If
        End Sub

        Public Sub DrawRectangle(x As Double, y As Double, w As Double, h As Double) Implements C1.Chart.IRenderEngine.DrawRectangle
            DrawRect(x, y, w, h)
        End Sub

        Public Sub DrawEllipse(cx As Double, cy As Double, rx As Double, ry As Double) Implements C1.Chart.IRenderEngine.DrawEllipse
            If Not Ok(cx, cy, rx, ry) Then Return
            Dim r As New RectangleF(CSng(cx - rx), CSng(cy - ry), CSng(2 * Math.Abs(rx)), CSng(2 * Math.Abs(ry)))
            _g.FillEllipse(_fill, r)
            If _stroke.A > 0 AndAlso _strokeWidth > 0 Then
                Using p = MakePen()
                    _g.DrawEllipse(p, r)
                End Using
            End If
        End Sub

        Public Sub DrawLine(x1 As Double, y1 As Double, x2 As Double, y2 As Double) Implements C1.Chart.IRenderEngine.DrawLine
            If Not Ok(x1, y1, x2, y2) Then Return
            Using p = MakePen()
                _g.DrawLine(p, CSng(x1), CSng(y1), CSng(x2), CSng(y2))
            End Using
        End Sub

        Private Shared Function Points(xs As Double(), ys As Double()) As PointF()
            Dim n = Math.Min(If(xs Is Nothing, 0, xs.Length), If(ys Is Nothing, 0, ys.Length))
            Dim res As New List(Of PointF)
            For i = 0 To n - 1
                If Ok(xs(i), ys(i)) Then res.Add(New PointF(CSng(xs(i)), CSng(ys(i))))
            Next
            Return res.ToArray()
        End Function

        Public Sub DrawLines(xs As Double(), ys As Double()) Implements C1.Chart.IRenderEngine.DrawLines
            Dim pts = Points(xs, ys)
            If pts.Length < 2 Then Return
            Using p = MakePen()
                _g.DrawLines(p, pts)
            End Using
        End Sub

        Public Sub DrawPolygon(xs As Double(), ys As Double()) Implements C1.Chart.IRenderEngine.DrawPolygon
            Dim pts = Points(xs, ys)
            If pts.Length < 3 Then Return
            _g.FillPolygon(_fill, pts)
            If _stroke.A > 0 AndAlso _strokeWidth > 0 Then
                Using p = MakePen()
                    _g.DrawPolygon(p, pts)
                End Using
            End If
        End Sub

        Public Sub DrawString(s As String, x As Double, y As Double) Implements C1.Chart.IRenderEngine.DrawString
            If s Is Nothing OrElse Not Ok(x, y) Then Return
            Using b As New SolidBrush(_textColor)
                _g.DrawString(s, _font, b, CSng(x), CSng(y))
            End Using
        End Sub

        Public Function MeasureString(s As String) As SizeF Implements C1.Chart.IRenderEngine.MeasureString
            Return _g.MeasureString(If(s, ""), _font)
        End Function
    End Class

End Namespace
