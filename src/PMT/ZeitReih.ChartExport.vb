' Handles the time-series form's input checks for the point count and window size, and its export
' actions for the chart and result grid. When the point count changes, it is clamped, the grid is
' resized and refilled, the selection state is reset and the chart is redrawn. The chart can be
' saved to a file, copied to the clipboard or printed, and the series values can be written to a
' CSV file. A scrollbar on the X axis is created on the first render and drives the axis range.
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart
Imports C1.Win.Chart.Interaction
Imports Geometry
Imports Localization

Namespace PMT
Partial Public Class ZeitReih
	Inherits System.Windows.Forms.Form


#Region "Globale Deklarationen"
	''' <summary>
	''' Holds the path last chosen in the CSV export dialog.
	''' </summary>
	Dim Kurs_File As String

#End Region


#Region "Prozeduren - Form"
	''' <summary>
	''' Clamps the point count to at least twice the window size, or 10 when no window size is
	''' entered, and to at most 1000. For example, a window of 4 gives a minimum of 8, so an entry
	''' of 5 is replaced by 8.
	''' </summary>
	Private Sub ValidatePointCount(ByVal sender As Object, ByVal e As System.EventArgs) Handles NPBox.Leave
		Dim minPoints As Integer

		If NTBox.Text = "" Then
			minPoints = 10
		Else
			minPoints = 2 * CInt(NTBox.Text)
		End If

		If Val(NPBox.Text) < minPoints Then
			MsgBox("Mindestanzahl: " & Format(minPoints, "0"), MsgBoxStyle.OkOnly)
			NPBox.Text = Format(minPoints, "0")
			NPBox.Focus()
		End If

		' Above the maximum the method returns before PointCount is updated, so the grid and chart
		' stay as they were until the box is left again with a valid value.
		If CInt(NPBox.Text) > 1000 Then
			MsgBox("Höchstanzahl: " & Format(1000, "0") & " ", MsgBoxStyle.OkOnly)
			NPBox.Text = Format(1000, "0")
			NPBox.Focus()
			Exit Sub
		End If

		PointCount = CInt(NPBox.Text)
		' The grid gets one more row than there are points.
		Ergeb.Rows.Count = PointCount + 1
		Ergeb.Clear(ClearFlags.Style)
		Button1.Text = BoxInt(5418) & SharedState.DetailTitle
		FillGrid()
		' The selection, start index and scroll offset are cleared because the old positions may
		' not exist in the resized series.
		_selectedIndex = -1
		_startIndex = -1
		ScrollOffset = 0
		NTBox.Enabled = True
		bild0()
	End Sub

	Private Sub ValidateWindowSize(ByVal sender As Object, ByVal e As System.EventArgs) Handles NTBox.Leave
		' Only 4 and 12 are accepted. Any other value sets _selectedIndex to 0 and leaves
		' WindowSize unchanged.
		Select Case CInt(NTBox.Text)
			Case 4
				WindowSize = CInt(NTBox.Text)
				_selectedIndex = -1
			Case 12
				WindowSize = CInt(NTBox.Text)
				_selectedIndex = -1
			Case Else
				_selectedIndex = 0
				Exit Sub
		End Select

		If _selectedIndex = -1 Then
			' If the point count is smaller than the new window, the window size is copied into
			' the point box and focus moves there. When that box loses focus, ValidatePointCount
			' runs on it.
			If CInt(NPBox.Text) < WindowSize Then
				NPBox.Text = NTBox.Text
				NPBox.Focus()
			End If
		End If
	End Sub
#End Region

#Region "Prozeduren zum Drucken"
	Public Sub FlexchartSpeichern()
		Dim SDGrafik As System.Windows.Forms.SaveFileDialog = New System.Windows.Forms.SaveFileDialog

		SDGrafik.Filter = "PNG (*.png)|*.png|JPG (*.jpg)|*.jpg|SVG (*.svg)|*.svg"
		SDGrafik.DefaultExt = "png"
		SDGrafik.FileName = "Chart"
		SDGrafik.OverwritePrompt = True
		SDGrafik.CheckPathExists = True
		SDGrafik.RestoreDirectory = False
		SDGrafik.ValidateNames = True

		Try
			If SDGrafik.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK AndAlso FlexChart1.Visible Then
				Dim sExt = Path.GetExtension(SDGrafik.FileName).TrimStart(CChar("."))
				Dim eBildFormat As ImageFormat
				' The enum is parsed from the file extension, ignoring case, so the extension
				' must match an ImageFormat name; a failed parse throws before the file is
				' opened, the Catch shows the message and nothing is saved.
				eBildFormat = CType(ImageFormat.Parse(GetType(ImageFormat), sExt, True), ImageFormat)
				' OpenFile is reached only after the format parse succeeds, so a failed parse
				' leaves no empty file.
				Using FS As Stream = SDGrafik.OpenFile()
					FlexChart1.SaveImage(FS, eBildFormat, UiDefaults.LevelCount, UiDefaults.SlotCount)
				End Using
			End If
		Catch ex As Exception
			MessageBox.Show(Me, ex.Message)
		End Try
	End Sub

	Public Sub FlexchartClipboard()
		Try
			Dim stream As New MemoryStream
			FlexChart1.SaveImage(stream, ImageFormat.Png, UiDefaults.LevelCount, UiDefaults.SlotCount)
			' The stream is rewound so that Bitmap.FromStream reads the PNG from its first byte.
			stream.Position = 0
			Clipboard.SetImage(Bitmap.FromStream(stream))
		Catch ex As Exception
			MessageBox.Show(Me, ex.Message)
		End Try
	End Sub

	Public Sub FlexchartDrucken()
		Dim printer As New C1.Chart.Printing.ChartPrinter(Me.FlexChart1, False)
		printer.PageSetup()
		printer.PrinterSetup()
		Dim PS As C1.Chart.Printing.ChartPrinter.PrintScale
		' The flags are checked in order, so the first one set decides the print scale.
		If UiDefaults.ScaleToFitFlag Then
			PS = C1.Chart.Printing.ChartPrinter.PrintScale.Fit
		ElseIf UiDefaults.ScaleNoneFlag Then
			PS = C1.Chart.Printing.ChartPrinter.PrintScale.None
		ElseIf UiDefaults.ScaleToWidthFlag Then
			PS = CType(3, C1.Chart.Printing.ChartPrinter.PrintScale)
		ElseIf UiDefaults.ScaleToHeightFlag Then
			PS = CType(2, C1.Chart.Printing.ChartPrinter.PrintScale)
		End If
		printer.PrintChart(PS)
	End Sub

	Private Sub OnSaveImageClick(sender As Object, e As EventArgs) Handles BildSpeichernToolStripMenuItem.Click
		FlexchartSpeichern()
	End Sub
	Private Sub OnCopyImageClick(sender As Object, e As EventArgs) Handles BildKopierenToolStripMenuItem.Click
		FlexchartClipboard()
	End Sub

	Private Sub OnPrintImageClick(sender As Object, e As EventArgs) Handles BildDruckenToolStripMenuItem.Click
		FlexchartDrucken()
	End Sub
#End Region

#Region "Prozeduren - FlexChart"
	Public Sub SetupRangeSelector()
		' set up the range selector. we use the x axis
		If _rangeSelectorScrollbar Is Nothing Then
			If _secondaryScrollbar Is Nothing Then
				_rangeSelectorScrollbar = New AxisScrollbar(FlexChart1.AxisX)
				AddHandler _rangeSelectorScrollbar.ValueChanged, AddressOf OnRangeScrolled
			End If
		End If
	End Sub
	Private Sub OnRangeScrolled(sender As Object, e As EventArgs)
		' Copies the scrollbar's selected range onto the X axis, so the chart shows only that
		' window.
		FlexChart1.AxisX.Min = _rangeSelectorScrollbar.LowerValue
		FlexChart1.AxisX.Max = _rangeSelectorScrollbar.UpperValue
	End Sub

	Private Sub HandleNoOp(sender As Object, e As EventArgs)
	End Sub
	Private Sub OnChartRender(sender As Object, e As RenderEventArgs) Handles FlexChart1.Rendered
		SetupRangeSelector()
	End Sub

	Private Sub ExportSeriesToFile(sender As Object, e As EventArgs) Handles SpeichernToolStripMenuItem.Click
		Dim iCount As Int32

		With Me.SaveFileDialog1
			.DefaultExt = "csv"
			.Filter = "CSV (*.csv)|*.csv"
			.Title = SharedState.XmlFilter
			If UiDefaults.DefaultExportFile <> "" Then
				.FileName = UiDefaults.DefaultExportFile
			Else
				.FileName = "ZeitReihe.csv"
			End If

			If .ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub

			' A confirmed dialog with an empty name clears the pending-export flag and writes
			' nothing.
			If Len(.FileName) = 0 Then
				IsExportPending = False
				Exit Sub
			End If

			Kurs_File = .FileName
		End With

		FileNumber = FreeFile()

		FileOpen(FileNumber, Kurs_File, OpenMode.Output)
		Try

		' Writes entries 1 through PointCount, each followed by a semicolon. Print adds no line
		' break, so all values end up on one line and index 0 is not written.
		For iCount = 1 To PointCount
			Print(FileNumber, CStr(_seriesValues(iCount)) & ";")
		Next

		Finally
		' The Finally block closes the file number even if writing fails partway.
		FileClose(FileNumber)
		End Try

	End Sub

#End Region

#Region "Prozeduren - FlexGrid"
	Private Sub OnPrintClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DruckenToolStripMenuItem.Click
		Call PrintGridReport(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "ZeitReih_")
	End Sub

	Private Sub OnExcelSaveClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
		Call ExportGridToFile(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "ZeitReih_")
	End Sub

	Private Sub OnCopyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KopierenToolStripMenuItem.Click
		Dim iZeileR As Int32
		Dim iZelleC As Int32
		' For any grid other than Ergeb, both counts stay at their default of 0 when passed on.
		If ContextMenuStrip1.SourceControl.Name = "Ergeb" Then
			iZeileR = Ergeb.Rows.Count
			iZelleC = Ergeb.Cols.Count
		End If
		Call fgKopieren(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), iZeileR, iZelleC)
	End Sub

	Private Sub OnTexCopyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
		Dim iZeileR As Int32
		Dim iZelleC As Int32
		If ContextMenuStrip1.SourceControl.Name = "Ergeb" Then
			iZeileR = Ergeb.Rows.Count
			iZelleC = Ergeb.Cols.Count
		End If
		Call fgKopierenTex(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), iZeileR, iZelleC)
	End Sub

	Private Sub ScaleGridFont(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SchriftGroesserToolStripMenuItem.Click
		Dim FontGr As Single
		Dim G1 As C1FlexGrid

		' The font grows by 10 percent on each click, and only while showHelpHints is set. For
		' example, 10 pt becomes 11 pt and then 12.1 pt. Columns are resized afterwards to fit the
		' larger text.
		If UiDefaults.showHelpHints Then
			G1 = CType(Me.Ergeb, C1FlexGrid)
			FontGr = G1.Font.Size
			FontGr = FontGr * 1.1
			G1.Font = New Font(G1.Font.Name, FontGr, G1.Font.Style, G1.Font.Unit)
			AutoSizeGridColumns(Nothing, Nothing)
			G1 = Nothing
		End If
	End Sub

#End Region

End Class
End Namespace
