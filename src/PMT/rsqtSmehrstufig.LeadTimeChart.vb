' Handles input filtering, the lead-time frequency bar chart and the copy, print and export
' actions of the form. Key-press handlers reject every character except digits, control keys and a
' single decimal separator. LieferzeitBild builds the chart from the ZeitW and ProbW arrays, which
' must be filled beforehand, and it keeps SumProbW as running state. The scroll bars copy their
' value into the numeric up-down fields and then rerun Button1_Click to recalculate. Menu handlers
' act on whichever grid is active on DruckForm, and ChartClipboard picks one of the two charts.
Namespace PMT
Partial Public Class rsqtSmehrstufig
	Inherits System.Windows.Forms.Form

	Sub NumeinFGL(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
		ErrorProvider1.SetError(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Editor, "")

		' Column 0 takes only whole numbers. Setting e.Handled discards the key before it reaches
		' the editor.
		If e.Col = 0 Then
			If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
			Else
				ErrorProvider1.SetError(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Editor, "")
				e.Handled = True
				Exit Sub
			End If
		End If

		' And binds tighter than Or here. The separator is accepted only when the editor text has
		' none yet, so "1.5" is allowed but a second separator is refused.
		If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = strPunkt And CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Editor.Text.IndexOf(strPunkt) = -1 Then
		Else
			ErrorProvider1.SetError(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Editor, "")
			e.Handled = True
		End If
	End Sub



	Sub Numein(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
		ErrorProvider1.SetError(sender, "")

		If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = strPunkt And sender.Text.IndexOf(strPunkt) = -1 Or sender.Name = "" And e.KeyChar = "" And sender.Text.IndexOf("") = -1) Then
			ErrorProvider1.SetError(sender, "")
			e.Handled = True
		End If
	End Sub

	''' <summary>
	''' The bars stop once the cumulative probability passes 0.99999, which keeps the long tail of
	''' tiny values out of the chart.
	''' </summary>
	Sub LieferzeitBild()
		Dim x As Integer
		Dim Serie As C1.Win.C1Chart.ChartDataSeries

		Chart.Visible = True

		With Chart
			.Header.Visible = True
			.Header.Style.Font = New Font("", 14)
			.Header.Text = "Lieferzeit-Häufigkeiten"
			ChartFormatieren(Chart)
			.ChartGroups(0).ChartType = C1.Win.C1Chart.Chart2DTypeEnum.Bar

			With .ChartArea.AxisX
				.AnnoFormat = C1.Win.C1Chart.FormatEnum.NumericGeneral
				.GridMajor.Visible = True
				.TickMajor = C1.Win.C1Chart.TickMarksEnum.Outside
				.Font = New Font("", 12)
				' Starting the axis at -0.5 centres the bar for time 0 instead of cutting it in
				' half.
				.Min = -0.5
				.TickMinor = C1.Win.C1Chart.TickMarksEnum.None
			End With

			With .ChartArea.AxisY
				.AnnoFormat = C1.Win.C1Chart.FormatEnum.NumericGeneral
				.GridMajor.Visible = True
				.TickMajor = C1.Win.C1Chart.TickMarksEnum.Outside
				.Font = New Font("", 12)
				.Min = 0
				' With the box checked, the scale is fixed at 0..1 so that charts stay comparable.
				' Otherwise it fits the data.
				If CheckBox1.Checked Then
					.Max = 1
				Else
					.AutoMax = True
				End If
			End With

			.ChartArea.AxisX.Text = ""
			.ChartArea.AxisY.Text = "Häufigkeit"
		End With

		Chart.ChartGroups(0).ChartData.SeriesList.Clear()

		Serie = Chart.ChartGroups(0).ChartData.SeriesList.AddNewSeries
		Serie.PointData.Length = 101

		SumProbW = 0

		' At the point whose probability pushes the sum over the threshold, only X is set before
		' the loop exits. If the loop never exits early, x ends at 101.
		For x = 0 To 100
			SumProbW = SumProbW + ProbW(x)

			If SumProbW <= 0.99999 Then
				Serie.X(x) = ZeitW(x)
				Serie.Y(x) = ProbW(x)
			Else
				Serie.X(x) = ZeitW(x)
				Chart.ChartArea.AxisX.UnitMajor = Math.Max(1, CInt(x / 15))
				Exit For
			End If
		Next

		' x = 0 means the first entry already holds nearly all the probability. A single full bar
		' at 0 is then drawn, with a zero point at 1 so the axis has a range.
		If x = 0 Then
			Serie.X(0) = 0
			Serie.Y(0) = 1.0
			Serie.X(1) = 1
			Serie.Y(1) = 0
			Chart.ChartArea.AxisX.Max = 2
			Chart.ChartArea.AxisX.UnitMajor = 1
		Else
			' For example, stopping at x = 30 gives an axis maximum of 30.5 and a major unit of
			' CInt(30/15) = 2. A finished loop gives 101.5 and CInt(101/15) = 7, which keeps about
			' 15 labels.
			Chart.ChartArea.AxisX.Max = x + 0.5
			Chart.ChartArea.AxisX.UnitMajor = Math.Max(1, CInt(x / 15))
		End If

		Serie.SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
		Serie.LineStyle.Color = Color.Red
		Serie.LineStyle.Thickness = 2

		Serie.FillStyle.FillType = pomall.cdsFillStyleFillType
		Serie.FillStyle.Color1 = Color.LightSalmon
		Serie.FillStyle.Color2 = Color.White

		Serie.Label = "Häufigkeit"

		Chart.Invalidate()

	End Sub

	Sub Chart1FormatFestlegen()

		With Chart
			.ChartArea.PlotArea.GradientStyle = C1.Win.C1Chart.GradientStyleEnum.DiagonalLeft
			.BackColor = Color.MistyRose

			.ChartArea.PlotArea.BackColor = ChartAreaPlotAreaBackColor

			.ChartArea.PlotArea.BackColor2 = ChartAreaPlotAreaBackColor2

			.ChartArea.Style.Border.Rounding.All = 0

			.Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.Opaque
			.Style.Border.Color = Color.Navy
		End With
	End Sub

	Sub Chart2FormatFestlegen()

		' This matches Chart1FormatFestlegen except for a fixed LightCyan plot background.
		With Chart2
			.ChartArea.PlotArea.GradientStyle = C1.Win.C1Chart.GradientStyleEnum.DiagonalLeft

			.BackColor = Color.MistyRose

			.ChartArea.PlotArea.BackColor = Color.LightCyan

			.ChartArea.PlotArea.BackColor2 = ChartAreaPlotAreaBackColor2

			.ChartArea.Style.Border.Rounding.All = 0

			.Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.Opaque
			.Style.Border.Color = Color.Navy
		End With
	End Sub

	Private Sub HScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
		' Each scroll bar writes into its up-down field and then triggers the same recalculation
		' as the button. HScrollBar2 does this on ValueChanged, not Scroll.
		NudZeile.Value = HScrollBar1.Value
		Button1_Click(Nothing, Nothing)
	End Sub

	Private Sub HScrollBar2_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
	End Sub

	Private Sub HScrollBar2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		NudVar1.Value = HScrollBar2.Value
		Button1_Click(Nothing, Nothing)

	End Sub

	Private Sub HScrollBar3_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
		NudVar2.Value = HScrollBar3.Value
		Button1_Click(Nothing, Nothing)
	End Sub

	Private Sub DruckenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Drucken(CType(DruckForm.ActiveControl, C1.Win.C1FlexGrid.C1FlexGrid), "rsqtSmehrstufig.vb")
	End Sub

	Private Sub ExcelDateiSpeichernToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Export(CType(DruckForm.ActiveControl, C1.Win.C1FlexGrid.C1FlexGrid), "rsqtSmehrstufig.vb")
	End Sub

	Private Sub TeXFormatInsClipboardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim Oldcol As Integer
		Dim Oldrow As Integer

		' Grid1's current cell is passed only when the active control's name matches. Otherwise
		' both values stay 0.
		If DruckForm.ActiveControl.Name = "" Then
			Oldcol = Grid1.Col
			Oldrow = Grid1.Row
		End If

		'Tabelle kopieren...
		copyFlexGridAsTeXTable(CType(DruckForm.ActiveControl, C1.Win.C1FlexGrid.C1FlexGrid), Oldcol, Oldrow)
	End Sub

	Private Sub KopierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim Oldcol As Integer
		Dim Oldrow As Integer

		If DruckForm.ActiveControl.Name = "" Then
			Oldcol = Grid1.Col
			Oldrow = Grid1.Row
		End If

		copyFlexGridToClipboard(CType(DruckForm.ActiveControl, C1.Win.C1FlexGrid.C1FlexGrid), Oldcol, Oldrow)
	End Sub

	Sub ChartSpeichern()
		saveImageAs()
	End Sub

	Sub ChartClipboard()
		' The name of DiagrammForm's active control decides which chart is copied. Format and size
		' come from getFormat and getSize.
		If DiagrammForm.ActiveControl.Name = "" Then
			If befindetSichTextBoxInEditmode(Chart) Then
				copyChartToClipboard(Chart, getFormat(True), getSize())
			Else
				copyChartToClipboard(Chart, getFormat(True), getSize())
			End If
		Else
			If befindetSichTextBoxInEditmode(Chart2) Then
				copyChartToClipboard(Chart2, getFormat(True), getSize())
			Else
				copyChartToClipboard(Chart2, getFormat(True), getSize())
			End If
		End If
	End Sub
End Class
End Namespace
