' Computes per-stage values for the grid editor and drives the calculate button. OnCalculateClick
' reads the stage count, rebuilds the report grid and solves the curve. It refreshes totals,
' weights and the chart only when _lastRowIndex is -1 afterwards. RecalculateWeights walks the
' stages from SeriesCount down to 1 and fills _marginsTop, _averageValues2 and _deviationValues.
' It does this through SolveSegment and through closed forms over a geometric distribution
' truncated to states 0..n.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart
Imports System.Math

Namespace PMT
Partial Public Class GridEditorForm

    Inherits System.Windows.Forms.Form

    Private Sub OnExitClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' With _firstRowIndex at 0, each lower margin is derived from the one above, starting from
    ''' SeriesWeights at the top stage; otherwise the existing _marginsTop values are used.
    ''' </summary>
    Private Sub RecalculateWeights(ByVal target As System.Single)
        Dim n As Integer
        Dim segmentValue As Single
        Dim weightSum As Single
        Dim ratio As Single
        If _firstRowIndex = 0 Then _marginsTop(SeriesCount) = SeriesWeights(SeriesCount)
        For n = SeriesCount To 2 Step -1
            ' The first stage whose margin is below the target stops the walk; _lastRowIndex = 0
            ' then makes OnCalculateClick skip the grid and chart updates.
            If _marginsTop(n) < target Then
                MsgBox("" & Format(n, ""), MsgBoxStyle.OkOnly)
                _lastRowIndex = 0
                Exit Sub
            End If
            _lastRowIndex = -1
            SolveSegment(target, segmentValue, n, CellValues(n) + 1)
            _averageValues2(n) = segmentValue
            If _firstRowIndex = 0 Then
                ' Margins combine like parallel resistances, e.g. weight 4, margin 2 and factor
                ' 0.5 give 1/(0.25 + 0.25) = 2.
                weightSum = 1! / SeriesWeights(n - 1) + 1! / _marginsTop(n) * ComputeFactor(segmentValue, _marginsTop(n), CellValues(n))
                _marginsTop(n - 1) = 1! / weightSum
            End If
            _deviationValues(n) = ComputeRatio(segmentValue, _marginsTop(n), CellValues(n) + 1)
        Next
        If _firstRowIndex = 0 Then
            ' Stage 1 needs no solve, e.g. target 2 over margin 4 gives 0.5/(1 - 0.5) = 1.
            ratio = target / _marginsTop(1)
            _deviationValues(1) = ratio / (1! - ratio)
        End If
    End Sub

    ''' <summary>
    ''' Secant iteration for x with x*(1 - ComputeFactor(x, margin, order)) = value, starting from 0
    ''' and value; it stops once a step falls below 0.0001 and returns the newest estimate.
    ''' </summary>
    Private Sub SolveSegment(ByRef value As System.Single, ByRef result As System.Single, ByRef index As Integer, ByRef order As Integer)
        Dim tolerance
        Dim iterations
        Dim factor
        Dim numerator
        Dim denominator
        Dim nextValue
        Dim margin As Single
        Dim previous As Single
        Dim current As Single
        tolerance = 0.0001
        margin = _marginsTop(index)
        previous = 0!
        iterations = 1
        current = value
        Do
            iterations = iterations + 1
            ' factor keeps the older point's term, so numerator over denominator is the secant
            ' step through f(previous) and f(current).
            factor = 1! - ComputeFactor(previous, margin, order)
            numerator = (current - previous) * (value - previous * factor)
            denominator = current * (1! - ComputeFactor(current, margin, order)) - previous * factor
            nextValue = previous + numerator / denominator
            previous = current
            current = nextValue
        Loop While Abs(current - previous) >= tolerance
        result = nextValue
    End Sub

    ''' <summary>
    ''' Share of the top state n when states 0..n are weighted by powers of C/B, e.g. ratio 0.5, n =
    ''' 1 gives 0.25/0.75 = 1/3; at ratio 1 all states weigh the same, so it is 1/(n+1).
    ''' </summary>
    Private Function ComputeFactor(ByVal C As Single, ByVal B As Single, ByVal n As Integer) As Single
        Dim E As Single
        E = C / B
        If E <> 1! Then ComputeFactor = (1! - E) * E ^ n / (1 - E ^ (n + 1))
        If E = 1! Then ComputeFactor = E ^ n / (n + 1)
    End Function

    ''' <summary>
    ''' Mean state of the same distribution, e.g. ratio 0.5, n = 1 gives 0.5*0.25/0.375 = 1/3.
    ''' </summary>
    Private Function ComputeRatio(ByVal C As Single, ByVal B As Single, ByVal n As Integer) As Single
        Dim E As Single
        Dim power As Object
        E = C / B
        power = E ^ (n + 1)
        ComputeRatio = E * (1 - (n + 1) * E ^ n + n * power) / ((1 - E) * (1 - power))
    End Function

    Private Sub OnCalculateClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim n As Single

        ResizeGridColumns(Nothing, Nothing)
        ResetArrays()
        SeriesCount = CInt(NPbox.Text)
        ColumnCount = SeriesCount
        BuildReportGrid(n)
        _currentValue = n
        ' Set after ResetArrays has left it at 0, so SolveCurve starts with -1.
        _firstRowIndex = -1
        SolveCurve(n)
        ToolStripStatusLabel1.Text = Localization.SharedState.StatusPrefix & "" & Format(n, "")
        ToolStripStatusLabel1.BackColor = Color.AliceBlue
        If _lastRowIndex <> -1 Then Exit Sub
        UpdateGridTotals()
        ComputeWeights()
        Auslastbild()
    End Sub

    ''' <summary>
    ''' Clears slots 1 to 20 of the four stage arrays before each calculation.
    ''' </summary>
    Private Sub ResetArrays()
        Dim n As Integer
        For n = 1 To 20
            _marginsTop(n) = 0!
            _lowerBounds(n) = 0!
            _averageValues2(n) = 0!
            _deviationValues(n) = 0!
        Next
        _firstRowIndex = 0
        CellValues(1) = 99
    End Sub

    ''' <summary>
    ''' Share of state 0 in the same distribution, e.g. ratio 0.5, n = 1 gives 0.5/0.75 = 2/3.
    ''' </summary>
    Private Function ComputeLimitRatio(ByVal C As Single, ByVal B As Single, ByVal n As Integer) As Single
        Dim y As Single
        y = C / B
        If y <> 1! Then ComputeLimitRatio = (1 - y) / (1 - y ^ (n + 1))
        If y = 1! Then ComputeLimitRatio = 1 / (n + 1)
    End Function
End Class
End Namespace
