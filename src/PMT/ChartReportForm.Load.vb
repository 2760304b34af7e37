' Sets up a chart-and-grid report form and its user interactions. On load it styles the window,
' the seven-column grid, the menu and the tab fonts, then shows example 1 and attaches
' numeric-entry checking to the grid editor. GraphikXY replaces the chart content with one line
' series built from paired X and Y arrays. The three example menu items route through LoadExample,
' key presses scale the grid font, and help requests open either a topic or a help file depending
' on whether the grid helpers are ready.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class ChartReportForm
	Inherits System.Windows.Forms.Form

	Public Sub GraphikXY(ByVal chart As Object, ByVal Xarray() As Double, ByVal Yarray() As Double, ByVal numPoints As Integer)

		Dim SerX As C1.Win.Chart.Series

		' Clearing first means each call leaves exactly one series on the chart.
		FlexChart1.Series.Clear()

		SerX = New C1.Win.Chart.Series

		' Resizes the local array copies so their upper bound is numPoints, giving numPoints + 1
		' points. For example, numPoints = 3 keeps indices 0 to 3, and missing entries are padded
		' with zeros. Because the arrays are passed ByVal, the caller's variables still refer to
		' the original arrays.
		ReDim Preserve Xarray(numPoints) : ReDim Preserve Yarray(numPoints)

		With SerX
			.ChartType = C1.Chart.ChartType.LineSymbols
			.SetData(Xarray, Yarray)
			.Style.StrokeWidth = 3
			.Style.FillColor = Color.SteelBlue
			.Style.StrokeColor = Color.SteelBlue
		End With

		With FlexChart1
			.Header.Content = GetObjectByIndex(2260)
			.ContextMenuStrip = ContextMenuStrip2
			.Margin = New Padding(50)
			.Series.Add(SerX)

			With .AxisX
				.Title = Localization.SharedState.AxisTitlePrefix & GetObjectByIndex(2238) & Localization.SharedState.AxisTitleSuffixX
				.Format = GetObjectByIndex(2292)
				.AxisLine = True
				.MajorGrid = True
			End With

			With .AxisY
				.Title = Localization.SharedState.AxisTitlePrefix & GetObjectByIndex(2238) & Localization.SharedState.AxisTitleSuffixY
				.Format = GetObjectByIndex(2292)
				.AxisLine = True
				.LabelAlignment = C1.Chart.AxisLabelAlignment.Center
			End With
		End With

	End Sub

	Private Sub OnExample1Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Beispiel1ToolStripMenuItem.Click
		LoadExample(1)
	End Sub

	Private Sub OnExample2Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Beispiel2ToolStripMenuItem.Click
		LoadExample(2)
	End Sub

	Private Sub OnExample3Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Beispiel3ToolStripMenuItem.Click
		LoadExample(3)
	End Sub

	Public Sub HilfeAufrufen()
		Dim strHilfeddrKurzform As String = CStr(Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(23300))

		Call System.Windows.Forms.Help.ShowHelp(Me, strHilfeddrKurzform)

	End Sub

	Private Sub OnHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

		Dim strHilfeKurzform As String

		If Not Helpers.FlexGridHelpers.IsReady Then
			' Used when the grid helpers are not ready. It opens a topic by id instead of the
			' composed help file path used below.
			Call System.Windows.Forms.Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, System.Windows.Forms.HelpNavigator.TopicId, GetObjectByIndex(2300))
			Exit Sub
		End If

		strHilfeKurzform = CStr(Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(23300))

		Call System.Windows.Forms.Help.ShowHelp(Me, strHilfeKurzform)

	End Sub

	Private Sub HandleZoomKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		Dim dblFont As Single
		Dim KeyAscii As Char
		Dim C1Grid As C1FlexGrid
		Dim C1Font As C1FlexGrid

		' Character code 27 is Escape, and it is ignored here.
		If AscW(e.KeyChar) = 27 Then Exit Sub

		' Zoom keys only work when this UI flag is set. They reach the form before child controls
		' because KeyPreview is enabled at load.
		If Not Geometry.UiDefaults.showHelpHints Then Exit Sub

		KeyAscii = e.KeyChar

		Select Case KeyAscii
			Case "+"c, "#"c       'Increase Font
				C1Grid = C1FlexGrid1
				dblFont = C1Grid.Font.Size
				' Each press scales the size by 1.1, so 10 pt becomes 11 pt. The matching decrease
				' divides by 1.1, so the two keys undo each other apart from rounding.
				dblFont = CSng(dblFont * 1.1)
				C1Grid.Font = New Font(C1Grid.Font.Name, dblFont, C1Grid.Font.Style, C1Grid.Font.Unit)
				e.Handled = True
				C1Grid = Nothing

			Case "-"c, "'"c  'Decrease Font
				C1Font = C1FlexGrid1
				dblFont = C1Font.Font.Size
				dblFont = CSng(dblFont / 1.1)
				C1Font.Font = New Font(C1Font.Font.Name, dblFont, C1Font.Font.Style, C1Font.Font.Unit)
				e.Handled = True
				C1Font = Nothing

		End Select

	End Sub

	Private Sub OnFormLoad(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load

		Dim ctlCurrent As Control
		Dim rngHeader As C1.Win.C1FlexGrid.CellRange

		' The work order is reset the chart, hide it, style the grid, scale the fonts, load
		' example 1, and only then hook editor key validation.
		Me.Focus()

		Geometry.UiDefaults.StatusText = GetObjectByIndex(2314)

		'=== Erscheinungsbild des Hauptfensters gestalten
		If Geometry.UiDefaults.StartMaximized Then
			Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
		End If

		ResetControl(FlexChart1)

		Me.KeyPreview = True
		FlexChart1.Visible = False

		With TabControl1
			.TabPages(0).ForeColor = Color.Aquamarine
			.TabPages(0).BackColor = Color.White
			.TabPages(1).ForeColor = Color.Aquamarine
			.TabPages(1).BackColor = Color.White
		End With

		With C1FlexGrid1
			' With no fixed rows, row 0 is an ordinary data row. It only looks like a header
			' because of the style range applied below.
			.Rows.Fixed = 0
			.Cols.Fixed = 0
			.Cols.Count = 7
			' Covers row 0 from column 0 to column 6, matching the seven columns set just above.
			rngHeader = .GetCellRange(0, 0, 0, .Cols.Count - 1)
			rngHeader.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
			rngHeader.StyleNew.ForeColor = Color.Blue
			With .Styles
				.EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
				.Fixed.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
				.EmptyArea.BackColor = GetDefaultWindowColor()
				.Editor.BackColor = Color.GreenYellow
			End With
			.BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
			.HighLight = HighLightEnum.Never
			.AllowMerging = AllowMergingEnum.Spill
			.AllowSorting = AllowSortingEnum.None
			.ContextMenuStrip = ContextMenuStrip1
		End With

		With MenuStrip1
			.Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
			.AutoSize = True
		End With

		'=== Festlegen der Schriftgröße des Tab-Control
		With TabControl1
			.Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
		End With

		' Only Labels and TextBoxes that are direct children of the panel get the scaled font.
		' Nested controls are not reached.
		For Each ctlCurrent In TableLayoutPanel1.Controls
			If TypeOf ctlCurrent Is Label Then
				With ctlCurrent
					.Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
				End With
			End If
			If TypeOf ctlCurrent Is TextBox Then
				With ctlCurrent
					.Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
				End With
			End If
		Next

		LoadExample(1)

		AddHandler C1FlexGrid1.KeyPressEdit, AddressOf NumeinFG

	End Sub

	Public Sub NumeinFG(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)

		ErrorProvider1.SetError(C1FlexGrid1.Editor, "")

		' allow only numbers
		If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Geometry.UiDefaults.DefaultValue And C1FlexGrid1.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1) Then
			ErrorProvider1.SetError(C1FlexGrid1.Editor, Localization.SharedState.OkOnly2)
			e.Handled = True
		End If
	End Sub

End Class
End Namespace
