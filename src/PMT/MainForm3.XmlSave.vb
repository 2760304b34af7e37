' Builds the main form's chart and grid output: it prints the chart, handles the image menu items
' and the column-count field, and writes the grid data to a text file. The print routine shows the
' page and print dialogs before choosing a scale. Leaving the column-count field either rejects
' the value or rebuilds the matrix, grid and list. The save routine rebuilds the grid first and
' then writes header lines, one block per cell, one block per row and one block per column.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class MainForm3
	Inherits System.Windows.Forms.Form



	''' <summary>
	''' Shows page setup and then print setup on the same printer object, so the dialog settings are
	''' in place before Print runs.
	''' </summary>
	Public Sub FlexchartDrucken()
		Dim Charteinstellung As New C1.Chart.Printing.ChartPrinter(FlexChart1, False)

		ShowChartPageSetup(Charteinstellung)
		ShowChartPrintSetup(Charteinstellung)

		Dim scale As C1.Chart.Printing.ChartPrinter.PrintScale

		' The flags are tested in order and the first true one wins; if none is set, scale keeps
		' its enum default.
		If Geometry.UiDefaults.ScaleToFitFlag = True Then
			scale = C1.Chart.Printing.ChartPrinter.PrintScale.FitPage
		ElseIf Geometry.UiDefaults.ScaleNoneFlag = True Then
			scale = C1.Chart.Printing.ChartPrinter.PrintScale.None
		ElseIf Geometry.UiDefaults.ScaleToWidthFlag = True Then
			scale = C1.Chart.Printing.ChartPrinter.PrintScale.FitWidth
		ElseIf Geometry.UiDefaults.ScaleToHeightFlag = True Then
			scale = C1.Chart.Printing.ChartPrinter.PrintScale.FitHeight
		End If

		Charteinstellung.Print(scale)
	End Sub

	Private Sub OnSaveImageClick(sender As Object, e As EventArgs) Handles BildSpeichernToolStripMenuItem.Click
		Call FlexchartSpeichern()
	End Sub

	Private Sub OnCopyImageClick(sender As Object, e As EventArgs) Handles BildKopierenToolStripMenuItem.Click
		Call FlexchartClipboard()
	End Sub

	Private Sub OnPrintImageClick(sender As Object, e As EventArgs) Handles BildDruckenToolStripMenuItem.Click
		Call FlexchartDrucken()
	End Sub

	Private Sub OnNmaschLeave(sender As Object, e As EventArgs) Handles NMASCH.Leave
		' CInt throws on text that is not numeric, so only numeric input reaches the range checks.
		_columnCount2 = CInt(Nmasch.Text)
		' Zero or negative input is reset to 2, both in the field and in _columnCount2, and the
		' grid is not rebuilt.
		If _columnCount2 <= 0 Then
			_columnCount2 = 2
			SetIndexedItem(Nmasch, 2, GetResourceText(100302))
			Nmasch.Text = Format(2, "")
			Exit Sub
		End If
		' Values above 10, such as 12, exit here without rebuilding the matrix or the grid.
		If _columnCount2 > 10 Then
			InvokeIndexedItem(Nmasch, CInt(10.ToString()), GetResourceText(100302))
			Exit Sub
		End If
		Button1.Enabled = True
		Button1.Text = GetResourceText(32438)
		' For counts 1 to 10, the matrix is rebuilt before the grid, then List1 is emptied to 0
		' rows and 4 columns and the selection is cleared.
		Call mataufbau()
		Call InitializeGrid()
		List1.Rows.Count = 0
		List1.Cols.Count = 4
		_selectedIndex = -1
		Call AutoSizeColumns(Nothing, Nothing)
	End Sub

	Private Sub OnReportEvent(sender As Object, e As EventArgs)

	End Sub

	Sub SaveXMLFile(PfadDateiName As String)
		'Speichern eines XML-Files

		Dim lFile As Integer
		Dim sTemp As String
		Dim f As Integer
		Dim zeilennummer As Integer

		Space(1024)

		' FreeFile returns an unused file number, and Output mode creates the file or overwrites
		' it.
		lFile = FreeFile()

		FileOpen(lFile, PfadDateiName, OpenMode.Output)
		' The Finally block closes the file even if building the grid or writing a line throws.
		Try

		Call InitializeGrid()

		sTemp = LTrim(GetResourceText(25404))
		PrintLine(lFile, sTemp)
		PrintLine(lFile, GetResourceText(25450))
		PrintLine(lFile, GetResourceText(25518))
		PrintLine(lFile, GetResourceText(100324))
		sTemp = LTrim(GetResourceText(46038) & Format(_rowCount, GetResourceText(2254)) & GetResourceText(46086))
		PrintLine(lFile, sTemp)
		sTemp = LTrim(GetResourceText(100344) & Format(_columnCount2, GetResourceText(2254)) & GetResourceText(100394))
		PrintLine(lFile, sTemp)
		sTemp = LTrim(GetResourceText(100434) & Format(_scaleFactor, GetResourceText(2440)) & GetResourceText(100470))
		PrintLine(lFile, sTemp)
		PrintLine(lFile, GetResourceText(25696))

		' Cells are written column by column, each as a five-line block; 2 columns and 3 rows give
		' 6 blocks, or 30 lines.
		For f = 1 To _columnCount2
			For zeilennummer = 1 To _rowCount
				PrintLine(lFile, GetResourceText(25742))
				PrintLine(lFile, GetResourceText(100496) & Format(f, GetResourceText(2254)) & GetResourceText(100540))
				PrintLine(lFile, GetResourceText(100576) & Format(zeilennummer, GetResourceText(2254)) & GetResourceText(47470))
				PrintLine(lFile, GetResourceText(25838) & Format(_cellValues(f, zeilennummer), GetResourceText(2440)) & GetResourceText(25898))
				PrintLine(lFile, GetResourceText(26110))
			Next zeilennummer
		Next f

		PrintLine(lFile, GetResourceText(26136))
		PrintLine(lFile, GetResourceText(100620))

		' Row and column blocks index _columnIndices and ValueList from 1, so both must hold
		' entries up to _rowCount and _columnCount2.
		For f = 1 To _rowCount
			PrintLine(lFile, GetResourceText(100662))
			PrintLine(lFile, GetResourceText(25766) & Format(f, GetResourceText(2254)) & GetResourceText(25806))
			PrintLine(lFile, GetResourceText(100702) & Format(_columnIndices(f), GetResourceText(2440)) & GetResourceText(100748))
			PrintLine(lFile, GetResourceText(100786))
		Next f

		PrintLine(lFile, GetResourceText(100828))
		PrintLine(lFile, GetResourceText(100872))

		For f = 1 To _columnCount2
			PrintLine(lFile, GetResourceText(100910))
			PrintLine(lFile, GetResourceText(25766) & Format(f, GetResourceText(2254)) & GetResourceText(25806))
			PrintLine(lFile, GetResourceText(100944) & Format(ValueList(f), GetResourceText(2440)) & GetResourceText(100986))
			PrintLine(lFile, GetResourceText(100540))
		Next f

		PrintLine(lFile, GetResourceText(101020))
		PrintLine(lFile, GetResourceText(101060))
		sTemp = LTrim(GetResourceText(26210))
		PrintLine(lFile, sTemp)

		Finally
		FileClose(lFile)
		End Try

		' This line is reached only when no exception escaped the Try block.
		Geometry.UiDefaults.ShowWarnings2 = False
	End Sub

End Class
End Namespace
