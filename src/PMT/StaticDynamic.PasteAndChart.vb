' Sets the form's localized captions at construction, lets the user copy a cell from the grid or
' paste a number into it, and draws three column series on the chart. A pasted number goes into
' _baseValues (column 1) or _scaledValues (column 2) at the selected row, and the cell then shows
' the same text. BuildSeries reads _buffer, _highValues and _cumulativeCosts for periods 1 to
' _periodCount. Those arrays and _periodCount must be filled before BuildSeries is called.
Imports C1.Chart

Namespace PMT
Partial Public Class StaticDynamic
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' The 21-element arrays are read from index 1 upward by BuildSeries, so their index 0 is never
	''' charted.
	''' </summary>
	Private _baseValues(20) As Single
	Private _scaledValues(20) As Single
	Private _rowCounts(21) As Integer
	Private _buffer(20) As Single
	Private _highValues(20) As Single
	Private _cumulativeCosts(20) As Single
	Private _openValues(20) As Single
	Private _lowValues(20) As Single
	Private _closeValues(20) As Single
	Private _costMatrix(21, 21) As Single
	Private _distances(21) As Single
	Private _markerIndices(21) As Integer
	Private _isCalculating As Boolean = False
	Private _chartSeries(20) As Single

	Public Sub New()

		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.
		Me.Text = Localization.SharedState.StaticDynamicTitle
		ExitToolStripMenuItem.Text = Localization.SharedState.ExitText
		ExamplesToolStripMenuItem.Text = Localization.SharedState.ExamplesText
		Example1ToolStripMenuItem.Text = Localization.SharedState.Example1Text
		Example2ToolStripMenuItem.Text = Localization.SharedState.Example2Text
		Example3ToolStripMenuItem.Text = Localization.SharedState.Example3Text
		FileToolStripMenuItem.Text = Localization.SharedState.FileText
		OpenToolStripMenuItem.Text = Localization.SharedState.FileFilter
		SaveToolStripMenuItem.Text = Localization.SharedState.XmlFilter
		OptionsToolStripMenuItem.Text = Localization.SharedState.OptionsText
		' Each caption joins localized text with a looked-up resource string, in the order shown.
		PeriodCountLabel.Text = Localization.SharedState.PeriodCountText & LookupResource(2656)
		ServicegradLabel.Text = LookupResource(285962) & Localization.SharedState.ServicegradText & LookupResource(2656)
		CvLabel.Text = Localization.SharedState.CvText & LookupResource(2656)
		SetupCostLabel.Text = Localization.SharedState.SetupCostText & LookupResource(285942)
		StorageCostLabel.Text = Localization.SharedState.StorageCostText & LookupResource(290570)
		ReplicationLabel.Text = Localization.SharedState.ReplicationText & LookupResource(2656)
		Button1.Text = LookupResource(5418) & Localization.SharedState.Button1Text
		TabControl1.TabPages(0).Text = Localization.SharedState.TabPage1Text
		TabControl1.TabPages(1).Text = Localization.SharedState.TabPage2Text
		TabControl1.TabPages(2).Text = Localization.SharedState.TabPage3Text
		CopyToolStripMenuItem.Text = Localization.SharedState.CopyText
		TeXFormatClipboardToolStripMenuItem.Text = Localization.SharedState.TeXFormatClipboardText
		ExcelSaveToolStripMenuItem.Text = Localization.SharedState.ExcelSaveText
		PrintToolStripMenuItem.Text = Localization.SharedState.PrintText

	End Sub

	''' <summary>
	''' Ctrl+C, Ctrl+X and Ctrl+Insert all take the copy path, which puts the grid's Clip text on
	''' the clipboard. Ctrl+V and Shift+Insert take the paste path, which writes a single number
	''' into the selected cell.
	''' </summary>
	Private Sub HandleKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridThree.KeyDown
		Dim copyFlag As Boolean, pasteFlag As Boolean
		Dim clipText As String = String.Empty
		Dim row As Integer, col As Integer
		' The target cell is the selected cell, wherever the mouse rests.
		row = Grid3.Row : col = Grid3.Col

		' Any exception, including clipboard access errors and CSng overflow, is reported to the
		' user.
		Try
			' Comparing Modifiers for equality means only the exact combination matches, so
			' Ctrl+Shift+C is ignored.
			If e.KeyCode = Keys.C And e.Modifiers = Keys.Control Then
				copyFlag = True
			End If

			If e.KeyCode = Keys.X And e.Modifiers = Keys.Control Then
				copyFlag = True
			End If

			If e.KeyCode = Keys.Insert And e.Modifiers = Keys.Control Then
				copyFlag = True
			End If

			If e.KeyCode = Keys.V And e.Modifiers = Keys.Control Then
				pasteFlag = True
			End If

			If e.KeyCode = Keys.Insert And e.Modifiers = Keys.Shift Then
				pasteFlag = True
			End If

			If copyFlag Then
				Clipboard.Clear()
				Clipboard.SetText(Grid3.Clip)

			ElseIf pasteFlag Then
				clipText = Clipboard.GetText
				' Non-numeric clipboard text is not stored, and the key is marked handled.
				If IsNumeric(clipText) Then
					' Row indexes the 21-element arrays directly, so only rows 0 to 20 are stored.
					' The grid cell is written only after the array is stored.
					If col = 1 Then
						_baseValues(row) = CSng(clipText)

					ElseIf col = 2 Then
						_scaledValues(row) = CSng(clipText)
						CvBox.Text = ""

					End If
					' A paste into any other column still updates the cell but no array. For
					' example, pasting "12.5" at row 3, column 1 stores 12.5 in _baseValues(3) and
					' then shows "12.5".
					Grid3.Item(row, col) = clipText
				Else
					e.Handled = True
				End If
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message)
		End Try
	End Sub

	''' <summary>
	''' Focus goes to a label once the form is first shown, and any failure doing so is ignored.
	''' </summary>
	Private Sub OnFormShown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
		Try
			PeriodCountLabel.Select()
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Rebuilds the chart from scratch: existing series are cleared, then three column series and
	''' the axes are set inside one BeginUpdate/EndUpdate pair, so the chart redraws only once.
	''' </summary>
	Private Sub BuildSeries()
		Dim i As Integer
		Dim chart As C1.Win.Chart.FlexChart = FlexChart1

		chart.BeginUpdate()
		chart.Series.Clear()
		chart.ContextMenuStrip = ContextMenuStrip2

		' The period count must be between 1 and 20, because element i of each array feeds point
		' i. For example, a count of 4 plots x = 1 to 4 from array indices 1 to 4.
		Dim count As Integer = _periodCount
		Dim xValues(count - 1) As Double
		Dim yValues(count - 1) As Double

		Dim baseSeries As New C1.Win.Chart.Series
		For i = 1 To count
			xValues(i - 1) = i
			yValues(i - 1) = _buffer(i)
		Next

		With baseSeries
			.ChartType = ChartType.Column
			.SetData(xValues, yValues)
			.Style.FillColor = Color.CornflowerBlue
			.Name = Localization.SharedState.BaseSeriesName
		End With

		chart.Series.Add(baseSeries)

		Dim highSeries As New C1.Win.Chart.Series
		For i = 1 To count
			xValues(i - 1) = i
			yValues(i - 1) = _highValues(i)
		Next

		With highSeries
			.ChartType = ChartType.Column
			.SetData(xValues, yValues)
			.Style.FillColor = Color.LightGreen
			.Name = Localization.SharedState.HighSeriesName
		End With

		chart.Series.Add(highSeries)

		Dim costSeries As New C1.Win.Chart.Series
		For i = 1 To count
			xValues(i - 1) = i
			' Costs are negated so they draw as bars below zero, against the positive values
			' above. A cost of 30 plots at -30.
			yValues(i - 1) = -_cumulativeCosts(i)
		Next

		With costSeries
			.ChartType = ChartType.Column
			.SetData(xValues, yValues)
			.Style.FillColor = Color.OrangeRed
			.Name = Localization.SharedState.CostSeriesName
		End With

		chart.Series.Add(costSeries)

		chart.Header.Content = ""
		chart.Margin = New Padding(50)
		chart.Legend.Position = Position.Left

		With chart.AxisX
			.Title = Localization.SharedState.AxisXTitle
			.Format = LookupResource(2254)
			.AxisLine = True
			' A major unit of 1 gives one tick and grid line per period.
			.MajorUnit = 1.0
			.TitleStyle.Font = New System.Drawing.Font(LookupResource(20818), 14.0F, FontStyle.Regular)
			.MajorGrid = True
		End With

		With chart.AxisY
			.Title = Localization.SharedState.AxisYTitle
			.Format = LookupResource(6572)
			.AxisLine = True
			.LabelAlignment = AxisLabelAlignment.Center
			.TitleStyle.Font = New System.Drawing.Font(LookupResource(20818), 14.0F, FontStyle.Regular)
		End With

		' The chart is drawn once here, after all series and axis settings are in place.
		chart.EndUpdate()
		chart = Nothing
	End Sub
End Class
End Namespace
