' Computes steady-state measures of a multi-server queue with finite capacity from four text boxes
' and plots the state probabilities as a column chart. CalculateMMcK reads the arrival rate,
' service rate, server count and capacity. It derives the empty-system probability into
' _accumulator, then the mean queue length, mean number in system and the two mean times from it.
' It also fills _samples with the per-state probabilities that feed the chart. The Leave and
' TextChanged handlers correct bad input in place, and both TextChanged handlers write the shared
' _maxIterations field, which CalculateMMcK sets again from the capacity box.
Imports C1.Chart


Namespace PMT
Partial Public Class Warte
    Inherits System.Windows.Forms.Form

	Private Sub CalculateMMcK()
		Dim count As Integer
		Dim sum, term, denominator, idx, maxValue As Single
		Dim newSeries As C1.Win.Chart.Series
		Dim maxY As Double
		Dim xValues(), yValues() As Double

		count = 0
		idx = 1
		_minWaitTime = CSng(meblambda.Text)
		_maxWaitTime = CSng(mebmue.Text)
		_meanServiceTime = CSng(ServerCount.Text)
		If MaximalCustomerCount.Text = LookupResource(305952) Then
			_maxIterations = 69
		Else
			_maxIterations = CSng(MaximalCustomerCount.Text)
		End If
		' Offered load a is the arrival rate divided by the service rate, so mebmue must not be
		' zero.
		_fraction = _minWaitTime / _maxWaitTime

		' The normalising sum takes a^n/n! for n below the server count c, plus a geometric tail
		' with ratio a/c up to capacity K. That tail uses (K-c+1) only when the ratio is exactly
		' 1. Example: a=2, c=2, K=3 gives 1+2+2*2=7, so P0=1/7.
		_accumulator = 0
		For idx = 0 To _meanServiceTime - 1
			_accumulator = _accumulator + _fraction ^ idx / Factorial(CInt(idx))
		Next
		If _fraction / _meanServiceTime = 1 Then
			_accumulator = _accumulator + _fraction ^ _meanServiceTime * (_maxIterations - _meanServiceTime + 1) / Factorial(CInt(_meanServiceTime))
		Else
			_accumulator = _accumulator + _fraction ^ _meanServiceTime * (1 - (_fraction / _meanServiceTime) ^ (_maxIterations - _meanServiceTime + 1)) / (Factorial(CInt(_meanServiceTime)) * (1 - _fraction / _meanServiceTime))
		End If
		_accumulator = 1 / _accumulator

		' Mean queue length; with the example the ratio-1 branch gives (1/7)*4*1*2/4 = 2/7, which
		' equals one waiting customer in state 3 times P3=2/7.
		If _fraction / _meanServiceTime = 1 Then
			_difference = _accumulator * _fraction ^ _meanServiceTime * (_maxIterations - _meanServiceTime) * (_maxIterations - _meanServiceTime + 1) / (2 * Factorial(CInt(_meanServiceTime)))
		Else
			_difference = _accumulator * _fraction ^ (_meanServiceTime + 1) / (Factorial(CInt(_meanServiceTime - 1)) * (_meanServiceTime - _fraction) ^ 2) * (1 - (_fraction / _meanServiceTime) ^ (_maxIterations - _meanServiceTime) - (_maxIterations - _meanServiceTime) * (_fraction / _meanServiceTime) ^ (_maxIterations - _meanServiceTime) * (1 - _fraction / _meanServiceTime))
			_difference = _accumulator * _fraction ^ (_meanServiceTime + 1) / (Factorial(CInt(_meanServiceTime - 1)) * (_meanServiceTime - _fraction) ^ 2) * (1 - (_fraction / _meanServiceTime) ^ (_maxIterations - _meanServiceTime + 1) - (_maxIterations - _meanServiceTime + 1) * (_fraction / _meanServiceTime) ^ (_maxIterations - _meanServiceTime) * (1 - _fraction / _meanServiceTime))
		End If

		' Adds (c-n)*Pn over states 0..c, giving the expected number of idle servers; in the
		' example 2/7+2/7 = 4/7.
		sum = 0
		For idx = 0 To _meanServiceTime
			If idx <= _meanServiceTime Then
				term = _fraction ^ idx / Factorial(CInt(idx)) * _accumulator
			Else
				term = _fraction ^ _maxIterations / (Factorial(CInt(_meanServiceTime)) * _meanServiceTime ^ (idx - _meanServiceTime)) * _accumulator
			End If
			sum += (_meanServiceTime - idx) * term
		Next
		' Busy servers times service rate is the effective throughput, and Little's law turns the
		' counts into times. Example: throughput 10/7, L = 2/7+10/7 = 12/7, so the waiting time is
		' 0.2 and the time in system is 1.2.
		denominator = (_meanServiceTime - sum) * _maxWaitTime
		_deltaTotal = _difference + _meanServiceTime - sum
		_averageValue = _difference / denominator
		_normalizedValue = _deltaTotal / denominator

		idx = 1
		' Stops at the first probability of 0.002 or less that is smaller than the one before it
		' (each state is the one before times ratio / min(state, servers)), so states beyond it
		' are not plotted. _samples must reach index capacity.
		For idx = 1 To _maxIterations
			If idx <= _meanServiceTime Then
				_samples(CInt(idx)) = _fraction ^ idx / Factorial(CInt(idx)) * _accumulator
			Else
				_samples(CInt(idx)) = _fraction ^ idx / (_meanServiceTime ^ (idx - _meanServiceTime) * Factorial(CInt(_meanServiceTime))) * _accumulator
			End If
			' Keeps going while a state is above the threshold or while probabilities are still
			' rising.
			If _samples(CInt(idx)) > 0.002 OrElse _fraction >= Math.Min(idx, _meanServiceTime) Then
				count = count + 1
			Else
				Exit For
			End If
		Next

		maxValue = 0
		For idx = 0 To count
			If _samples(CInt(idx)) > maxValue Then
				maxValue = _samples(CInt(idx))
			End If
		Next

		' set chart properties
		With FlexChart1
			' remove existing series 
			.Series.Clear()
			' initialise object
			newSeries = New C1.Win.Chart.Series
			' P0 goes into slot 0 before the maximum is taken, so the y axis also covers the empty
			' state.
			_samples(0) = _accumulator
			maxY = 0
			If _samples(0) > maxY Then
				maxY = _samples(0)
			End If
			idx = 0
			' The body runs at least once, so idx ends at 1 even when count is 0 and slot 1 is
			' plotted; otherwise idx ends equal to count.
			Do
				idx += 1
				If _samples(CInt(idx)) > maxY Then
					maxY = _samples(CInt(idx))
				End If
			Loop While idx < count

			' add data
			ReDim xValues(CInt(idx))
			ReDim yValues(CInt(idx))
			' x holds the state number and y its probability.
			For _sampleIndex = 0 To CInt(idx)
				xValues(_sampleIndex) = _sampleIndex
				yValues(_sampleIndex) = _samples(_sampleIndex)
			Next

			With newSeries
				.ChartType = ChartType.Column
				.SetData(xValues, yValues)
				.Style.StrokeWidth = 3
				.Style.FillColor = Color.LightBlue
				.Style.StrokeColor = Color.LightBlue
			End With

			.Header.Content = ""
			.ContextMenuStrip = ContextMenuStrip2
			.Padding = New Padding(50)
			' add series to the chart
			.Series.Add(newSeries)

			With .AxisX
				.Title = ResourceKeys.CellText.X6lBVjyjTBx & LookupResource(31834)
				.Format = LookupResource(2254)
				.Labels = True
				.MajorGrid = False
				.MajorUnit = 1
			End With

			With .AxisY
				.Title = LookupResource(172032)
				.Format = LookupResource(6982)
				.MajorGrid = False
				.Labels = True
				.LabelAlignment = AxisLabelAlignment.Center
				.Min = 0
				' The axis top is the largest plotted probability.
				.Max = maxY
			End With
		End With

		' Shows (1-P0) times the service rate, which is 6/7 in the example.
		StatusLabel.Text = LookupResource(306142) & Format((1 - _accumulator) * _maxWaitTime, LookupResource(6982))
	End Sub

	''' <summary>
	''' Values outside 1..100 reset the box to 1; setting Text raises this handler again with that
	''' value.
	''' </summary>
	Private Sub OnServerCountTextChanged(sender As Object, e As System.EventArgs) Handles ServerCount.TextChanged
		If IsNumeric(ServerCount.Text) Then
			_maxIterations = CInt(ServerCount.Text)
			' This writes the shared _maxIterations field. CalculateMMcK reads it again from input
			' 21.
			If (_maxIterations < 1 Or _maxIterations > 100) Then
				ServerCount.Select(1, 100)
				ServerCount.Text = CStr(1)
			End If
		End If
	End Sub


	''' <summary>
	''' A zero arrival rate is replaced by 0.01 and focus returns to the box.
	''' </summary>
	Private Sub OnMeblambdaLeave(sender As Object, e As System.EventArgs) Handles meblambda.Leave
		If CSng(meblambda.Text) = 0 Then
			MsgBox("Kein Startwert vorhanden", MsgBoxStyle.Critical, LookupResource(26306))
			meblambda.Text = Format(0.01, LookupResource(5492))
			meblambda.Focus()
		End If
	End Sub

	''' <summary>
	''' A non-positive service rate becomes 999, so the division by it in CalculateMMcK is never by
	''' zero or a negative.
	''' </summary>
	Private Sub OnMebmueLeave(sender As Object, e As System.EventArgs) Handles mebmue.Leave
		If CSng(mebmue.Text) <= 0 Then
			MsgBox("Kein gültiger Endwert vorhanden", MsgBoxStyle.Critical, LookupResource(26306))
			mebmue.Text = CStr(999.0)
			mebmue.Focus()
		End If
	End Sub

	''' <summary>
	''' A capacity outside 1..100 is reset to 100, which raises this handler again.
	''' </summary>
	Private Sub OnMaximalCustomerCountTextChanged(sender As Object, e As System.EventArgs) Handles MaximalCustomerCount.TextChanged
		If IsNumeric(MaximalCustomerCount.Text) Then
			_maxIterations = CInt(MaximalCustomerCount.Text)
			If (_maxIterations < 1 Or _maxIterations > 100) Then
				MaximalCustomerCount.Select(1, 100)
				MaximalCustomerCount.Text = CStr(100)
			End If
		End If
	End Sub


End Class
End Namespace
