' Plots one four-point scatter line per lot in the FlexChart from corner coordinates kept in the
' shared _grid (x) and _deltaMatrix (y) arrays. ComputeLotCorners fills both arrays for lots 1 to
' _maxAllowedValue, so it must run before BuildChartSeries. Lot 1 starts from its mean value, and
' each later lot starts where the previous lot's third corner ended. _fillLevel supplies the last
' x corner of every lot and also chooses the x-axis tick spacing.
Imports C1.Chart
Imports C1.Win.Chart

Namespace PMT
Partial Public Class Mehrlos
	Inherits Form

#Region "Deklarationen"


#End Region

#Region "Subroutinen"

	Private Sub BuildChartSeries()

		'zeichnet je Los eine Reihe in das Diagramm
		Dim a As Integer, b As Integer
		Dim level As Single

		With FlexChart1
			' Clearing the series inside Begin/EndUpdate means a rebuild replaces the old lots
			' rather than adding to them, with one redraw at the end.
			.BeginUpdate()
			.Series.Clear()

			Dim firstSeries As New Series
			Dim firstX(3) As Double
			Dim firstY(3) As Double

			For b = 1 To 4
				firstX(b - 1) = _grid(1, b)
				firstY(b - 1) = _deltaMatrix(1, b)
			Next

			With firstSeries
				.ChartType = ChartType.Scatter
				.SetData(firstX, firstY)
				' The palette is indexed by lot number starting at 1, so it needs at least
				' _maxAllowedValue + 1 colours.
				.Style.StrokeColor = CType(Helpers.FlexGridHelpers.Palette, Color())(1)
				.Style.StrokeWidth = 3
				.Name = Localization.SharedState.SeriesText & "" & Format(1, "")
			End With

			.Series.Add(firstSeries)

			For a = 2 To _maxAllowedValue

				Dim stageSeries As New Series
				Dim stageX(3) As Double
				Dim stageY(3) As Double

				For b = 1 To 4
					stageX(b - 1) = _grid(a, b)
					stageY(b - 1) = _deltaMatrix(a, b)
				Next

				With stageSeries
					.ChartType = ChartType.Scatter
					.SetData(stageX, stageY)
					.Style.StrokeColor = CType(Helpers.FlexGridHelpers.Palette, Color())(a)
					.Style.StrokeWidth = 3
					.Name = Localization.SharedState.SeriesText & "" & Format(a, "")
				End With

				.Series.Add(stageSeries)

			Next

			.Header.Content = Localization.SharedState.HeaderText
			.ContextMenuStrip = ContextMenuStrip2
			.Margin = New Padding(50)
			.Legend.Position = Position.Right

			With .AxisX
				.Title = Localization.SharedState.AxisXText
				.Format = ""
				.AxisLine = True
				' This unit is always overwritten by the Select Case below.
				.MajorUnit = 1
				.MajorGrid = True
			End With

			With .AxisY
				.Title = Localization.SharedState.AxisYText
				.Format = ""
				.AxisLine = True
				.LabelAlignment = AxisLabelAlignment.Center
			End With

			level = _fillLevel

			' Spacing grows with the fill level, for example 30 gives 5 and 150 gives 20.
			Select Case level
				Case Is <= 5
					.AxisX.MajorUnit = 0.5
				Case Is <= 10
					.AxisX.MajorUnit = 1
				Case Is <= 20
					.AxisX.MajorUnit = 5
				Case Is <= 50
					.AxisX.MajorUnit = 5
				Case Is < 100
					.AxisX.MajorUnit = 10
				Case Is < 200
					.AxisX.MajorUnit = 20
				Case Is < 500
					.AxisX.MajorUnit = 100
				Case Is < 1000
					.AxisX.MajorUnit = 100
				Case Is < 2000
					.AxisX.MajorUnit = 200
				Case Else
					.AxisX.MajorUnit = 500
			End Select

			.EndUpdate()
		End With

	End Sub

	Private Sub ComputeLotCorners()

		'berechnet die Eckpunkte je Los
		Dim a As Integer

		_grid(1, 1) = 0
		_grid(1, 2) = _meanValues(1)
		' For example, with mean 2, gain 10, base 5 and width 3, the x corners are 0, 2, 4 and the
		' fill level.
		_grid(1, 3) = _grid(1, 2) + _gains(1) / _baseValues(1)
		_grid(1, 4) = _fillLevel

		For a = 2 To _maxAllowedValue
			_grid(a, 1) = 0
			_grid(a, 2) = _grid(a - 1, 3) + _meanValues(a)
			_grid(a, 3) = _grid(a, 2) + _gains(a) / _baseValues(a)
			_grid(a, 4) = _fillLevel
		Next

		_deltaMatrix(1, 1) = _meanValues(1) * _columnWidths(1)
		_deltaMatrix(1, 2) = 0
		' With the same numbers, the y values are 6, 0, 2 × (5 − 3) = 4 and then 6 again.
		_deltaMatrix(1, 3) = _gains(1) / _baseValues(1) * (_baseValues(1) - _columnWidths(1))
		_deltaMatrix(1, 4) = _deltaMatrix(1, 1)

		For a = 2 To _maxAllowedValue
			' The start corner _grid(a, 2) is used here, which equals _meanValues(1) for lot 1.
			_deltaMatrix(a, 1) = _grid(a, 2) * _columnWidths(a)
			_deltaMatrix(a, 2) = 0
			_deltaMatrix(a, 3) = _gains(a) / _baseValues(a) * (_baseValues(a) - _columnWidths(a))
			_deltaMatrix(a, 4) = _deltaMatrix(a, 1)
		Next

	End Sub

#End Region

End Class
End Namespace
