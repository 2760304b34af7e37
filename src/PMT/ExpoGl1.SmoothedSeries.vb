' Exponential smoothing is applied to a series of actual values, and the chart and results grid
' are rebuilt from the outcome. Actuals live in _colWidths, indexed by period from 1. The
' recursion writes forecasts to _dataValues and the two smoothing stages to _colSpacings and
' _doubleSmoothed. A grid edit in column 1, a move of the scrollbar, or leaving the alpha box
' (through the scrollbar) each recompute everything with one alpha. Each rebuild clears the grid
' and chart first, so repeated calls never stack output.
Option Strict On
Option Explicit On

Namespace PMT
Partial Public Class ExpoGl1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Forecasts follow v(t+1) = alpha*actual(t) + (1-alpha)*v(t). For example, alpha 0.5, start 10
    ''' and actual 20 give a period-2 forecast of 15, an error of 10 and a squared error of 100.
    ''' </summary>
    Private Sub PlotSmoothedSeries(ByVal alpha As Single)
        Dim ii, kk, jjj As Integer
        Dim v_Val As Single()
        Dim zz_Val As Single()
        Dim zz As Single
        Dim ch_Exp As C1.Win.Chart.FlexChart
        Dim s_Res As C1.Win.Chart.Series
        Dim xvals_Res As Double()
        Dim yvals_Res As Double()
        Dim s_Yava As C1.Win.Chart.Series
        Dim xvals_Yava As Double()
        Dim yvals_Yava As Double()
        Dim cell_Neg As C1.Win.C1FlexGrid.CellRange
        Dim cell_Pos As C1.Win.C1FlexGrid.CellRange

        ' Index _binCount + 1 is written below, so these arrays hold at most 199 periods.
        ReDim v_Val(200)
        ReDim zz_Val(200)

        C1FlexGrid1.Styles.Add("").ForeColor = Color.Blue
        C1FlexGrid1.Styles.Add("").ForeColor = Color.Green
        C1FlexGrid1.Styles.Add("").ForeColor = Color.Red
        List2.Styles.Add("").ForeColor = Color.Blue
        List2.Styles.Add("").ForeColor = Color.Green
        List2.Styles.Add("").ForeColor = Color.Red

        ' With fewer than three periods, the chart and grid keep their previous content.
        If _binCount < 3 Then
            Exit Sub
        End If

        _isChartUpdating = True

        ' The start value from YStartTextBox is the forecast for period 1. Non-numeric text makes CSng
        ' throw.
        v_Val(1) = CSng(YStartTextBox.Text)

        For ii = 1 To _binCount
            ' Both smoothing stages are seeded from index 0, which this method reads but never
            ' sets.
            _colSpacings(ii) = alpha * _colWidths(ii) + (1.0! - alpha) * _colSpacings(ii - 1)
            _doubleSmoothed(ii) = alpha * _colSpacings(ii) + (1.0! - alpha) * _doubleSmoothed(ii - 1)
            ' Period ii's forecast feeds period ii + 1, so the loop yields _binCount + 1
            ' forecasts.
            v_Val(ii + 1) = alpha * _colWidths(ii) + (1.0! - alpha) * v_Val(ii)
            ' The error is the actual minus the forecast made for that same period, so actuals
            ' above forecast give positive errors.
            zz_Val(ii) = _colWidths(ii) - v_Val(ii)
            ' zz collects the sum of squared errors, which is later divided by _binCount.
            zz = CSng(zz + Math.Pow(zz_Val(ii), 2.0))
            _dataValues(ii) = v_Val(ii)
        Next ii

        ' _dataValues also gets the forecast for the period after the last actual.
        _dataValues(_binCount + 1) = v_Val(_binCount + 1)

        ' Each pass clears and rebuilds both series, so the chart ends with the two series from
        ' the last pass.
        For kk = 1 To _binCount
            ch_Exp = CType(FlexChart1, C1.Win.Chart.FlexChart)

            ch_Exp.BeginUpdate()
            ch_Exp.Series.Clear()

            s_Res = New C1.Win.Chart.Series()

            ' Actuals occupy x = 1 to _binCount.
            ReDim xvals_Res(_binCount - 1)
            ReDim yvals_Res(_binCount - 1)

            For jjj = 1 To _binCount
                xvals_Res(jjj - 1) = jjj
                yvals_Res(jjj - 1) = _colWidths(jjj)
            Next jjj

            With s_Res
                .ChartType = C1.Chart.ChartType.LineSymbols
                .SetData(xvals_Res, yvals_Res)
                .Style.StrokeColor = Color.OrangeRed
                .Style.StrokeWidth = 3.0!
                .Name = Localization.SharedState.ActualSeriesName
            End With

            ch_Exp.Series.Add(s_Res)

            s_Yava = New C1.Win.Chart.Series()

            ' The forecast series has one point more than the actuals: the next period's forecast.
            ReDim xvals_Yava(_binCount)
            ReDim yvals_Yava(_binCount)

            For jjj = 1 To _binCount + 1
                xvals_Yava(jjj - 1) = jjj
                yvals_Yava(jjj - 1) = v_Val(jjj)
            Next jjj

            With s_Yava
                .ChartType = C1.Chart.ChartType.Scatter
                .SetData(xvals_Yava, yvals_Yava)
                .Style.StrokeColor = Color.Blue
                .Style.StrokeWidth = 3.0!
                .Name = Localization.SharedState.ForecastSeriesName
            End With

            ch_Exp.Series.Add(s_Yava)

            With ch_Exp.AxisX
                .Title = Localization.SharedState.AxisXTitle
                .Format = ""
                .MajorGrid = True
            End With

            With ch_Exp.AxisY
                .Title = Localization.SharedState.AxisYTitle
                .Format = ""
                .AxisLine = True
                .LabelAlignment = C1.Chart.AxisLabelAlignment.Center
            End With

            ch_Exp.EndUpdate()

            ch_Exp = Nothing
        Next kk

        ' A row count of 1 leaves only the header row, so the grid rows line up with period
        ' numbers.
        List2.Rows.Count = 1

        C1FlexGrid1.BeginUpdate()
        C1FlexGrid1.Rows.Count = 1

        For kk = 1 To _binCount
            ' The columns are period, actual, forecast and error. Only the error cell (column 3)
            ' is styled by its sign.
            C1FlexGrid1.AddItem(Format(kk, "") & vbTab & Format(_colWidths(kk), "") & vbTab & Format(v_Val(kk), "") & vbTab & Format(zz_Val(kk), ""))

            If zz_Val(kk) < 0.0! Then
                cell_Neg = C1FlexGrid1.GetCellRange(C1FlexGrid1.Rows.Count - 1, 3, C1FlexGrid1.Rows.Count - 1, 3)
                cell_Neg.Style = C1FlexGrid1.Styles("")
            Else
                cell_Pos = C1FlexGrid1.GetCellRange(C1FlexGrid1.Rows.Count - 1, 3, C1FlexGrid1.Rows.Count - 1, 3)
                cell_Pos.Style = C1FlexGrid1.Styles("")
            End If
        Next kk

        ' This extra period row has no actual and no error, only the next forecast.
        C1FlexGrid1.AddItem(Format(_binCount + 1, "") & vbTab & vbTab & Format(v_Val(_binCount + 1), "") & vbTab)
        ' For example, squared errors summing to 100 over 4 periods show a mean squared error of
        ' 25.
        C1FlexGrid1.AddItem(Localization.SharedState.MeanSquaredErrorLabel & vbTab & Format(zz / _binCount, ""))

        ' Spill lets the label text run on into the empty cells beside it.
        C1FlexGrid1.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Spill

        _selectedRange = C1FlexGrid1.GetCellRange(C1FlexGrid1.Rows.Count - 1, 0)
        _selectedRange.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

        ' Scrolling to the last row keeps the mean squared error row in view.
        C1FlexGrid1.TopRow = C1FlexGrid1.Rows.Count - 1
        C1FlexGrid1.EndUpdate()

    End Sub

    Public Sub fensteroeffnen()

        Me.StartPosition = FormStartPosition.CenterParent
        Me.WindowState = FormWindowState.Maximized

    End Sub

    Private Sub HandleScroll(sender As Object, e As ScrollEventArgs) Handles HScrollBar1.Scroll

    End Sub

    Private Sub OnAlphaLeave(sender As Object, e As EventArgs) Handles Alpha.Leave

        ' An alpha of 0.25 gives a scrollbar value of 25. Text that is no alpha from 0 to 1, an
        ' emptied box too, gives way to the alpha the scrollbar holds.
        If Not IsNumeric(Alpha.Text) OrElse CSng(Alpha.Text) < 0 OrElse CSng(Alpha.Text) > 1 Then Alpha.Text = Format(HScrollBar1.Value / 100.0!, "")
        ' A changed value raises ValueChanged, and that handler redraws everything with the new
        ' alpha.
        HScrollBar1.Value = CInt(CSng(Alpha.Text) * 100.0!)

    End Sub

    Private Sub OnSensitivityClick(sender As Object, e As EventArgs) Handles SensitivitaetsanalyseMenuItem.Click

        ' Turning the analysis on shows the alpha scrollbar and unchecks the second-order averages
        ' item.
        If SensitivitaetsanalyseMenuItem.Checked Then
            HScrollBar1.Visible = True
            Durchschnitte2OrdnungMenuItem.Checked = False
        Else
            HScrollBar1.Visible = False
        End If

    End Sub

    Private Sub OnGridAfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1FlexGrid1.AfterEdit
        Dim alpha As Single

        _selectedRow = e.Row
        ' Grid row numbers match period numbers because row 0 is the header. Only column 1 of a
        ' period row holds an actual value; the forecast and error columns, the next period's and
        ' the mean squared error rows, and non-numeric cell text are taken as no value.
        If e.Col <> 1 OrElse _selectedRow > _binCount OrElse Not IsNumeric(C1FlexGrid1.Clip) Then Exit Sub
        _colWidths(_selectedRow) = Single.Parse(C1FlexGrid1.Clip)

        ' CSng throws if the alpha box holds non-numeric text.
        alpha = CSng(Me.Alpha.Text)
        PlotSmoothedSeries(alpha)

    End Sub

    Private Sub HandleKeyPress(sender As Object, e As KeyPressEventArgs)

    End Sub

    Private Sub HandleKeyPressEdit(sender As Object, e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)

    End Sub

    Private Sub ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles C1FlexGrid1.ValidateEdit

        ' Only rows below _columnIndex in column 1 are checked. A negative value shows a message
        ' and cancels the edit, which keeps the editor open. Non-numeric text passes here, and
        ' AfterEdit then ignores it.
        If C1FlexGrid1.Col = 1 And C1FlexGrid1.Row < _columnIndex Then
            If IsNumeric(C1FlexGrid1.Editor.Text) Then
                If Single.Parse(C1FlexGrid1.Editor.Text) < 0.0! Then
                    MsgBox(Localization.SharedState.OkOnly2, MsgBoxStyle.Critical, Me.Text)
                    e.Cancel = True
                End If
            End If
        End If

    End Sub

    Private Sub OnScrollBarValueChanged(sender As Object, e As EventArgs) Handles HScrollBar1.ValueChanged
        Dim waag As Single

        ' A scrollbar value of 37 gives an alpha of 0.37.
        waag = HScrollBar1.Value / 100.0!

        Alpha.Text = Format(waag, "")

        C1FlexGrid1.BeginUpdate()
        PlotSmoothedSeries(waag)
        C1FlexGrid1.EndUpdate()

    End Sub

    Public Sub SetupRangeSelector()

        ' The scrollbar is created only once, so repeated calls never attach a second handler.
        If _axisScrollbar Is Nothing Then
            _axisScrollbar = New C1.Win.Chart.Interaction.AxisScrollbar(CType(FlexChart1, C1.Win.Chart.FlexChart).AxisX)
            AddHandler _axisScrollbar.ValueChanged, AddressOf OnAxisScrollbarValueChanged
        End If

    End Sub

End Class
End Namespace
