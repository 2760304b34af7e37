' Draws a two-cycle stock-level chart on FlexChart2 and handles help requests and font zooming for
' GridLosKon. bestandbild reads _maxValue, _divisor, _baseValue and _demandRate, so these must
' hold values before it is called. It rebuilds the chart as five scatter series: one solid red
' cycle line and four dotted blue or green guide lines. Help can be opened directly through
' HilfeAufrufen or by the form's HelpRequested event. Key presses scale the grid font up or down
' by a factor of 1.1.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class ChartReportForm2
        Inherits System.Windows.Forms.Form

        Private _maxValue As Single

        Sub bestandbild()
            'Diagramm
            Dim cht As C1.Win.Chart.FlexChart
            Dim tb1ChartTypeCombo As C1.Win.Chart.Series
            Dim tb1ChartTypeCombo2 As C1.Win.Chart.Series
            Dim tb1ChartTypeCombo3 As C1.Win.Chart.Series
            Dim tb1ChartTypeCombo4 As C1.Win.Chart.Series
            Dim tb1ChartTypeCombo5 As C1.Win.Chart.Series
            Dim x1 As Double()
            Dim y1 As Double()
            Dim x2 As Double()
            Dim y2 As Double()
            Dim x3 As Double()
            Dim y3 As Double()
            Dim x4 As Double()
            Dim y4 As Double()
            Dim x5 As Double()
            Dim y5 As Double()
            Dim grenzmax As Single

            ' The x position of each peak. For example, _maxValue 100 and _divisor 4 give 25. A
            ' zero _divisor gives an infinite or NaN value here rather than an exception.
            grenzmax = _maxValue / _divisor

            'Bilddefinition
            cht = FlexChart2
            ' Redrawing is held back until EndUpdate, so the chart never shows a half-built set of
            ' series.
            cht.BeginUpdate()
            ' Clearing first makes repeated calls replace the series instead of stacking
            ' duplicates.
            cht.Series.Clear()

            ' The main cycle goes up to _demandRate at grenzmax, down to zero at _baseValue, then
            ' repeats once. With grenzmax 25, _baseValue 60 and _demandRate 80, the points are
            ' (0,0), (25,80), (60,0), (85,80) and (120,0).
            tb1ChartTypeCombo = New C1.Win.Chart.Series()
            x1 = New Double(4) {}
            y1 = New Double(4) {}
            x1(0) = 0
            y1(0) = 0
            x1(1) = grenzmax
            y1(1) = _demandRate
            x1(2) = _baseValue
            y1(2) = 0
            x1(3) = _baseValue + grenzmax
            y1(3) = _demandRate
            x1(4) = 2 * _baseValue
            y1(4) = 0
            With tb1ChartTypeCombo
                .ChartType = C1.Chart.ChartType.Scatter
                .SetData(x1, New Double()() {y1})
                .Style.StrokeColor = Color.OrangeRed
                .Style.StrokeWidth = 3
            End With
            cht.Series.Add(tb1ChartTypeCombo)

            ' A blue guide runs up the y axis to _maxValue, then to the first peak (grenzmax,
            ' _demandRate).
            tb1ChartTypeCombo2 = New C1.Win.Chart.Series()
            x2 = New Double(2) {}
            y2 = New Double(2) {}
            x2(0) = 0
            y2(0) = 0
            x2(1) = 0
            y2(1) = _maxValue
            x2(2) = grenzmax
            y2(2) = _demandRate
            With tb1ChartTypeCombo2
                .ChartType = C1.Chart.ChartType.Scatter
                .SetData(x2, New Double()() {y2})
                .Style.StrokeColor = Color.Blue
                .Style.StrokeDashPattern = New Single() {1, 2}
                .Style.StrokeWidth = 3
            End With
            cht.Series.Add(tb1ChartTypeCombo2)

            ' A green guide runs diagonally from the origin to (grenzmax, _maxValue), then
            ' straight down to the axis at grenzmax.
            tb1ChartTypeCombo3 = New C1.Win.Chart.Series()
            x3 = New Double(2) {}
            y3 = New Double(2) {}
            x3(0) = 0
            y3(0) = 0
            x3(1) = grenzmax
            y3(1) = _maxValue
            x3(2) = grenzmax
            y3(2) = 0
            With tb1ChartTypeCombo3
                .ChartType = C1.Chart.ChartType.Scatter
                .SetData(x3, New Double()() {y3})
                .Style.StrokeColor = Color.Green
                .Style.StrokeDashPattern = New Single() {1, 2}
                .Style.StrokeWidth = 3
            End With
            cht.Series.Add(tb1ChartTypeCombo3)

            ' The same green guide as the previous series, shifted right by _baseValue for the
            ' second cycle.
            tb1ChartTypeCombo4 = New C1.Win.Chart.Series()
            x4 = New Double(2) {}
            y4 = New Double(2) {}
            x4(0) = _baseValue
            y4(0) = 0
            x4(1) = _baseValue + grenzmax
            y4(1) = _maxValue
            x4(2) = _baseValue + grenzmax
            y4(2) = 0
            With tb1ChartTypeCombo4
                .ChartType = C1.Chart.ChartType.Scatter
                .SetData(x4, New Double()() {y4})
                .Style.StrokeColor = Color.Green
                .Style.StrokeDashPattern = New Single() {1, 2}
                .Style.StrokeWidth = 3
            End With
            cht.Series.Add(tb1ChartTypeCombo4)

            ' Mirrors the first blue guide for the second cycle: up at _baseValue, then to the
            ' second peak.
            tb1ChartTypeCombo5 = New C1.Win.Chart.Series()
            x5 = New Double(2) {}
            y5 = New Double(2) {}
            x5(0) = _baseValue
            y5(0) = 0
            x5(1) = _baseValue
            y5(1) = _maxValue
            x5(2) = _baseValue + grenzmax
            y5(2) = _demandRate
            With tb1ChartTypeCombo5
                .ChartType = C1.Chart.ChartType.Scatter
                .SetData(x5, New Double()() {y5})
                .Style.StrokeColor = Color.Blue
                .Style.StrokeDashPattern = New Single() {1, 2}
                .Style.StrokeWidth = 3
            End With
            cht.Series.Add(tb1ChartTypeCombo5)

            cht.Header.Content = Localization.SharedState.ChartTitleText
            cht.Margin = New Padding(50)

            'Achsenbeschriftung
            Dim achseX As C1.Win.Chart.Axis = cht.AxisX
            achseX.AxisLine = True
            achseX.TitleStyle.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
            achseX.MajorGrid = True
            achseX.Title = Localization.SharedState.AxisXTitle

            'Achsenbeschriftung
            Dim achseY As C1.Win.Chart.Axis = cht.AxisY
            achseY.AxisLine = True
            achseY.TitleStyle.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
            achseY.MajorGrid = True
            achseY.Title = Localization.SharedState.AxisYTitle
            ' Fixing the y maximum at _maxValue makes the guide points drawn at _maxValue reach
            ' the top edge of the plot. The x axis keeps its automatic range.
            achseY.Max = _maxValue

            cht.EndUpdate()
            cht = Nothing
        End Sub

        'Hilfe aufrufen
        Public Sub HilfeAufrufen()
            Dim f As String
            ' The help path is the help directory joined with a lookup entry, opened without
            ' checking IsReady.
            f = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(22420)
            Help.ShowHelp(Me, f)
        End Sub

        Private Overloads Sub OnHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
            Dim helpfile As String

            ' When the helper is not ready, help falls back to a topic id in the default content
            ' file.
            If Helpers.FlexGridHelpers.IsReady = True Then
                helpfile = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(22420)
                Help.ShowHelp(Me, helpfile)
            Else
                Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, "169122")
            End If
        End Sub

        Private Sub HandleZoomKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
            Dim fs As Single
            Dim g As C1FlexGrid = Nothing
            Dim gschrg As C1FlexGrid = Nothing

            ' Escape is ignored. Zooming applies only while showHelpHints is on.
            If e.KeyChar <> ChrW(27) Then
                If Geometry.UiDefaults.showHelpHints = True Then
                    Select Case e.KeyChar
                        Case "+"c, "#"c
                            g = GridLosKon
                            fs = g.Font.Size
                            ' Each press compounds the size: 10 pt becomes 11, then 12.1.
                            fs *= 1.1
                            ' A new Font keeps the name, style and unit, so only the size changes.
                            g.Font = New Font(g.Font.Name, fs, g.Font.Style, g.Font.Unit)
                            e.Handled = True
                            g = Nothing
                        Case "-"c, "'"c
                            gschrg = GridLosKon
                            fs = gschrg.Font.Size
                            ' Dividing by the same factor undoes a single enlargement exactly: 11
                            ' pt goes back to 10.
                            fs /= 1.1
                            gschrg.Font = New Font(gschrg.Font.Name, fs, gschrg.Font.Style, gschrg.Font.Unit)
                            e.Handled = True
                            gschrg = Nothing
                    End Select
                End If
            End If
        End Sub
    End Class
End Namespace
