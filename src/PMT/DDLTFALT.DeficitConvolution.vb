' Sets up a form that combines discrete distributions by convolution and lists the result. Leaving
' the MR box keeps its value between 1 and 10, sizes the probability grid to match and refreshes
' the sum. AssembleMatrix folds the Connectivity and Weights pairs into the stored NodeMap and
' _nodeValues distribution and replaces them with the merged result. ComputeSolution convolves
' that distribution with Offsets and Factors and orders the merged positions. It then fills the
' list grid with each position's weight, tail weight and accumulated excess. Menu handlers load
' examples, print, export to Excel or copy a grid as TeX.
Namespace PMT
Partial Public Class DDLTFALT
	Inherits System.Windows.Forms.Form


	Private Sub ValidateMrBox(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MrTextBox.Leave
		' Text that is not numeric is replaced first, so ParseInt reads the replacement instead of
		' the user's text.
		If Not IsNumeric(GetTextBoxText(GetMRControl(Me))) Then
			SetTextBoxText(GetMRControl(Me), LookupResource(28086))
		End If
		CurrentStep = ParseInt(GetTextBoxText(GetMRControl(Me)))
		If CurrentStep > 0 Then
			' Values above 10 are cut to 10 and the method leaves early, so on this pass the grid
			' is not resized and the sum is not refreshed.
			If CurrentStep > 10 Then
				ShowMessageBox(ConcatFour(ResourceKeys.CellText.UpperLimitPrefix, LookupResource(19244), FormatValue(10, LookupResource(2254)), LookupResource(28152)), MsgBoxStyle.Exclamation, GetFormText(Me))
				CurrentStep = 10
				SetTextBoxText(GetMRControl(Me), ToStr(10))
				FocusControl(GetMRControl(Me))
				Exit Sub
			End If
			CurrentStep = ParseInt(GetTextBoxText(GetMRControl(Me)))
			' The grid always gets one row more than CurrentStep; for 5 it gets 6 rows.
			SetRowCount(GetGridRows(GetProbabilityGrid(Me)), CurrentStep + 1)
			' With a single step, its only probability cell is preset to 1.0.
			If CurrentStep = 1 Then
				SetGridCell(GetProbabilityGrid(Me), 1, 1, FormatValue(1.0, LookupResource(5492)))
			End If
			Summeausgeben()
		Else
			' Parsed values of 0 or below reset the box to 1, and the grid is again left
			' unresized.
			ShowMessageBox(ConcatStrings(ResourceKeys.CellText.LowerLimitPrefix, LookupResource(41212)), MsgBoxStyle.Exclamation, GetFormText(Me))
			CurrentStep = 1
			SetTextBoxText(GetMRControl(Me), ToStr(1))
			FocusControl(GetMRControl(Me))
		End If
	End Sub

	''' <summary>
	''' Merges every pair of stored position and Connectivity offset by their summed position,
	''' adding the products of their weights. The linear search per pair keeps the merged positions
	''' in first-seen order.
	''' </summary>
	Private Sub AssembleMatrix()
		Dim a, b, e, g, i As Integer
		Dim j(1) As Double
		Dim k(1) As Integer

		For b = 1 To ElementCount
			For e = 1 To CurrentStep
				' Pairs with equal sums are merged. For example, positions 0 and 1 at 0.5 each,
				' combined with offsets 0 and 1 at weights 0.5, give 0 at 0.25, 1 at 0.5 and 2 at
				' 0.25.
				a = NodeMap(b) + Connectivity(e)
				g = 0
				For i = 1 To MaxIndex
					If k(i) = a Then
						g = -1
						Exit For
					End If
				Next
				' After Exit For, i still holds the index of the match, which is why the loop
				' variable is reused to add to j(i).
				If g = -1 Then
					j(i) = j(i) + _nodeValues(b) * Weights(e)
				Else
					MaxIndex = MaxIndex + 1
					' Both arrays grow by one for each new position, so k and j stay aligned index
					' for index, with index 0 unused.
					k = CType(CopyArrayValues(k, New Integer(MaxIndex) {}), Integer())
					j = CType(CopyArrayValues(j, New Double(MaxIndex) {}), Double())
					j(MaxIndex) = _nodeValues(b) * Weights(e)
					k(MaxIndex) = a
				End If
			Next
		Next

		' The merged lists replace the input distribution, so a later call convolves the result
		' again.
		ElementCount = MaxIndex
		_nodeValues = New Double(MaxIndex) {}
		NodeMap = New Integer(MaxIndex) {}
		For b = 1 To MaxIndex
			_nodeValues(b) = j(b)
			NodeMap(b) = k(b)
		Next
	End Sub

	Private Sub ComputeSolution()
		Dim a, b, e, g As Integer
		Dim i As Object
		Dim j As Integer
		Dim k(1) As Double
		Dim n(1), o(1), p(1) As Integer
		Dim s As Double

		j = 0
		For a = 1 To ElementCount
			For b = 0 To LimitIndex
				' This is the same merge as in AssembleMatrix, but it uses Offsets from index 0 to
				' LimitIndex and a local counter j that starts at 0. As a result, n and k end up
				' holding j distinct positions.
				i = NodeMap(a) + Offsets(b)
				g = 0
				For e = 1 To j
					If CompareObjectsEqual(n(e), i, False) Then
						g = -1
						Exit For
					End If
				Next
				If g = -1 Then
					k(e) = k(e) + _nodeValues(a) * Factors(b)
				Else
					j = j + 1
					n = CType(CopyArrayValues(n, New Integer(j) {}), Integer())
					k = CType(CopyArrayValues(k, New Double(j) {}), Double())
					k(j) = _nodeValues(a) * Factors(b)
					n(j) = ToInteger(i)
				End If
			Next
		Next

		' o starts as the identity index. After the helper call, p(a) is read as a position and
		' k(o(a)) as its weight, so o links each position back to its entry in k.
		o = New Integer(j) {}
		For a = 0 To j
			o(a) = a
		Next
		p = New Integer(j) {}
		For a = 1 To j
			p(a) = n(a)
		Next
		ForwardThreeArgsToHelper(j, p, o)

		Totals = New Double(j) {}
		Totals(j) = 0
		' Totals(a) is the weight of all entries after a, in the sorted order p and o. With weights
		' 0.25, 0.5 and 0.25 this gives 0.75, 0.25 and 0.
		For a = j - 1 To 1 Step -1
			Totals(a) = Totals(a + 1) + k(o(a + 1))
		Next

		Accumulated = New Double(j) {}
		Accumulated(j) = 0
		' This adds each gap to the next value, times the weight above it. With sorted values 0, 1,
		' 2 this gives 1.0, 0.25 and 0.
		For a = j - 1 To 1 Step -1
			' Accumulated(a) equals the sum over the later entries c of (p(c) - p(a)) times
			' k(o(c)).
			Accumulated(a) = Accumulated(a + 1) + (p(a + 1) - p(a)) * Totals(a)
		Next

		AddGridItem(GetListGrid(Me), LookupResource(42520))
		' The range covers the heading row just added, across all columns, and it is coloured pale
		' green.
		SummaryRange = GetGridCellRange(GetListGrid(Me), GetRowCount(GetGridRows(GetListGrid(Me))) - 1, 0, GetRowCount(GetGridRows(GetListGrid(Me))) - 1, GetColumnCount(GetGridColumns(GetListGrid(Me))) - 1)
		SetCellStyleBackColor(SummaryRange.StyleNew, GetPaleGreen())

		s = 0
		For a = 1 To j
			AddGridItem(GetListGrid(Me), ConcatStrings(New String() {FormatValue(p(a), LookupResource(2254)), LookupResource(5522), FormatValue(k(o(a)), LookupResource(31814)), LookupResource(5522), FormatValue(Totals(a), LookupResource(31814)), LookupResource(5522), FormatValue(Accumulated(a), LookupResource(31814))}))
			s += k(a)
		Next

		' Points are passed to AppResources only in mode 1 and only when there are at most 10
		' positions, filling indices 1 to j.
		If ActiveMode = 1 AndAlso j <= 10 Then
			AppResources.FontDefaults.PointCount = j
			For a = 1 To j
				CType(AppResources.FontDefaults.PointPositions, Integer())(a) = p(a)
				CType(AppResources.FontDefaults.PointValues, Single())(a) = CSng(k(o(a)))
			Next
		End If

		For a = 0 To j
			s += k(a)
		Next
	End Sub

	Private Sub OnExample1Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Beispiel1ToolStripMenuItem.Click
		LoadExample(1)
	End Sub

	Private Sub OnExample2Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Beispiel2ToolStripMenuItem.Click
		LoadExample(2)
	End Sub

	Private Sub OnExample3Click(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel3ToolStripMenuItem.Click
		LoadExample(3)
	End Sub

	Private Sub OnCellChangedSum(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgProb.AfterEdit
		Summeausgeben()
	End Sub

	Private Sub OnProbLGridAfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgProbL.AfterEdit
		Summeausgeben()
	End Sub

	Private Sub OnRecalculate(sender As Object, e As EventArgs)
		AdjustGridColumnAlignment(Nothing, Nothing)
	End Sub

	Private Sub PrintListGrid(ByVal sender As Object, ByVal e As System.EventArgs)
		fgDrucken(GetListGrid(Me), LookupResource(4732))
	End Sub

	Private Sub OnExportGrid(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
		fgAlsExcelSpeichern(CType(GetSourceControl(GetMainContextMenu(Me)), C1.Win.C1FlexGrid.C1FlexGrid), LookupResource(2540))
	End Sub

	Private Sub OnPrintGrid(ByVal sender As Object, ByVal e As System.EventArgs) Handles DruckenToolStripMenuItem.Click
		fgDrucken(CType(GetSourceControl(GetMainContextMenu(Me)), C1.Win.C1FlexGrid.C1FlexGrid), LookupResource(2540))
	End Sub

	Private Sub OnTexCopyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
		Dim rowCount, colCount As Integer

		' The clicked grid is identified by its control name. The list grid copies all its rows,
		' while each probability grid copies the rounded row count from its own count box. If no
		' name matches, both counts stay 0.
		If CompareStrings(GetControlName(GetSourceControl(GetMainContextMenu(Me))), LookupResource(31264), False) = 0 Then
			rowCount = GetRowCount(GetGridRows(GetListGrid(Me)))
			colCount = GetColumnCount(GetGridColumns(GetListGrid(Me)))
		ElseIf CompareStrings(GetControlName(GetSourceControl(GetMainContextMenu(Me))), LookupResource(40176), False) = 0 Then
			rowCount = CInt(RoundValue(ToDouble(GetTextBoxText(GetMRControl(Me)))))
			colCount = GetColumnCount(GetGridColumns(GetProbabilityGrid(Me)))
		ElseIf CompareStrings(GetControlName(GetSourceControl(GetMainContextMenu(Me))), LookupResource(40292), False) = 0 Then
			rowCount = CInt(RoundValue(ToDouble(GetTextBoxText(GetMLControl(Me)))))
			colCount = GetColumnCount(GetGridColumns(GetLeftProbabilityGrid(Me)))
		End If
		fgKopierenTex(CType(GetSourceControl(GetMainContextMenu(Me)), C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
	End Sub

End Class
End Namespace
