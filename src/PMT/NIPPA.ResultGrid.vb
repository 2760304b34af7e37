' Responds to the result grid named ergeb: clicking a cell rebuilds the second grid as a
' colour-banded breakdown of that cell, and edits made in the result grid are stored into per-row
' arrays. On a click, the row and column are read and the second grid is cut back to a single
' header row. If a file is loaded and the column is past _countsA(row), the clicked row's own
' figures are appended, then a block for each other row with a nonzero factor in _valueMatrix,
' then a total from _matrixG. After that, bild2 runs and the second grid is shown. Values edited
' here in _labelXValues and _columnOffsets feed later breakdowns, and both handlers set
' _gridRowIndex to -1.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class NIPPA
	Inherits Form

	Private Sub ShowCellDetails(sender As Object, e As EventArgs) Handles ergeb.Click
		Dim row, col, i As Integer
		Dim detail As String
		Dim range As CellRange
		Dim headerGrid, summaryGrid, itemGrid, totalGrid As C1FlexGrid

		' Both indices pass through a double before CInt, so a fractional position is rounded to
		' the nearest integer rather than truncated.
		row = CInt(ToDoubleValue(GetGridRow(GetResultGrid(Me))))
		col = CInt(ToDoubleValue(GetGridCol(GetResultGrid(Me))))

		headerGrid = CType(GetSecondGrid(Me), C1FlexGrid)
		' Setting the row count to 1 clears the lines from any earlier click, leaving only the
		' header that is written and coloured across every column below.
		SetRowCount(GetGridRows(headerGrid), 1)
		SetGridCell(GetSecondGrid(Me), 0, 0, ConcatStrings(Localization.SharedState.SharedSlot011, GetResourceByIndex(2656)))
		range = GetGridCellRange(headerGrid, 0, 0, 0, GetColumnCount(GetGridColumns(headerGrid)) - 1)
		SetCellBackColor(range.StyleNew, Helpers.FlexGridHelpers.AccentColor)
		SetCellForeColor(range.StyleNew, BlueColor())
		headerGrid = Nothing

		If _fileLoaded Then
			' When the column is not past _countsA(row), only the header is rebuilt, and this
			' method neither runs bild2 nor makes the grid visible.
			If col > _countsA(row) Then
				detail = CStr(ConcatFourStrings(GetResourceByIndex(6552), CType(Geometry.UiDefaults.LabelTexts, Object())(row), GetResourceByIndex(207532), FormatValue(col, "")))
				AddGridItem(GetSecondGrid(Me), detail)

				summaryGrid = CType(GetSecondGrid(Me), C1FlexGrid)
				range = GetGridCellRange(summaryGrid, GetRowCount(GetGridRows(summaryGrid)) - 1, 0, GetRowCount(GetGridRows(summaryGrid)) - 1, GetColumnCount(GetGridColumns(summaryGrid)) - 1)
				SetCellBackColor(range.StyleNew, GetRowHighlightColor())
				summaryGrid = Nothing

				detail = CStr(ConcatFourStrings(GetResourceByIndex(2248), Localization.SharedState.SharedSlot015, GetResourceByIndex(2432), FormatValue(_baseGrid(row, col), "")))
				AddGridItem(GetSecondGrid(Me), detail)
				detail = CStr(ConcatFourStrings(GetResourceByIndex(2248), Localization.SharedState.SharedSlot014, GetResourceByIndex(2432), FormatValue(_labelXValues(row), "")))
				AddGridItem(GetSecondGrid(Me), detail)
				detail = CStr(ConcatFourStrings(GetResourceByIndex(2248), Localization.SharedState.SharedSlot013, GetResourceByIndex(2432), FormatValue(_countGridB(row, col), "")))
				AddGridItem(GetSecondGrid(Me), detail)
				' The last figure is the product of the three values above it; for example, base
				' 2, count 3 and offset 0.5 give 3.
				detail = CStr(ConcatFourStrings(GetResourceByIndex(2248), Localization.SharedState.SharedSlot012, GetResourceByIndex(2432), FormatValue(_baseGrid(row, col) * _countGridB(row, col) * _columnOffsets(row), "")))
				AddGridItem(GetSecondGrid(Me), detail)

				' After the reset, the clicked row is marked 2 and each contributing row listed in
				' the loop is marked 1, while all other entries stay cleared.
				ClearArray(_columnOrder, 0, _columnOrder.Length)
				_columnOrder(row) = 2

				' Rows 1 to _currentValue are scanned. Factors at or below 0.00001 are skipped,
				' and the clicked row itself is skipped because its block is already written
				' above.
				For i = 1 To _currentValue
					If _valueMatrix(i, row) > 0.00001 Then
						If i <> row Then
							detail = CStr(ConcatThreeStrings(GetResourceByIndex(207556), CType(Geometry.UiDefaults.LabelTexts, Object())(i), GetResourceByIndex(207582)))
							AddGridItem(GetSecondGrid(Me), detail)

							itemGrid = CType(GetSecondGrid(Me), C1FlexGrid)
							range = GetGridCellRange(itemGrid, GetRowCount(GetGridRows(itemGrid)) - 1, 0, GetRowCount(GetGridRows(itemGrid)) - 1, GetColumnCount(GetGridColumns(itemGrid)) - 1)
							SetCellBackColor(range.StyleNew, GreenYellowColor())
							itemGrid = Nothing

							detail = CStr(ConcatFourStrings(GetResourceByIndex(2248), Localization.SharedState.SharedSlot015, GetResourceByIndex(2432), FormatValue(_baseGrid(row, col) * _valueMatrix(i, row), "")))
							AddGridItem(GetSecondGrid(Me), detail)

							' The scaled amount is formatted and then parsed back, so the test
							' uses the same rounded value that was just displayed. The X value is
							' listed only when that amount is at least _baseGrid(i, col).
							If _baseGrid(i, col) - ParseStringToDouble(FormatValue(_baseGrid(row, col) * _valueMatrix(i, row), "")) <= 0 Then
								detail = CStr(ConcatFourStrings(GetResourceByIndex(2248), Localization.SharedState.SharedSlot014, GetResourceByIndex(2432), FormatValue(_labelXValues(i), "")))
								AddGridItem(GetSecondGrid(Me), detail)
							End If

							detail = CStr(ConcatFourStrings(GetResourceByIndex(2248), Localization.SharedState.SharedSlot013, GetResourceByIndex(2432), FormatValue(_countGridB(i, col), "")))
							AddGridItem(GetSecondGrid(Me), detail)
							detail = CStr(ConcatFourStrings(GetResourceByIndex(2248), Localization.SharedState.SharedSlot012, GetResourceByIndex(2432), FormatValue(_baseGrid(row, col) * _valueMatrix(i, row) * _countGridB(i, col) * _columnOffsets(i), "")))
							AddGridItem(GetSecondGrid(Me), detail)
							_columnOrder(i) = 1
						End If
					End If
				Next i

				' Any exception while building or colouring the total line is swallowed, so bild2
				' and the visibility change still run.
				Try
					detail = CStr(ConcatStrings(New String() {CStr(GetResourceByIndex(207610)), CStr(FormatValue(row, GetResourceByIndex(2254))), CStr(GetResourceByIndex(5734)), CStr(FormatValue(col, GetResourceByIndex(2254))), CStr(GetResourceByIndex(6116)), CStr(FormatValue(_matrixG(row, col), GetResourceByIndex(31726)))}))
					AddGridItem(GetSecondGrid(Me), detail)

					totalGrid = CType(GetSecondGrid(Me), C1FlexGrid)
					range = GetGridCellRange(totalGrid, GetRowCount(GetGridRows(totalGrid)) - 1, 0, GetRowCount(GetGridRows(totalGrid)) - 1, GetColumnCount(GetGridColumns(totalGrid)) - 1)
					SetCellBackColor(range.StyleNew, GetSteelBlueColor())
					SetCellForeColor(range.StyleNew, GetWhiteColor())
					totalGrid = Nothing
				Catch ex As Exception
				End Try

				bild2()
				SetControlVisible(GetSecondGrid(Me), True)
			End If
		Else
			_gridRowIndex = -1
		End If
	End Sub

	Private Sub OnValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles ergeb.ValidateEdit
		Dim row As Integer
		Dim col As Integer

		row = GetValidateEditRow(e)
		col = GetValidateEditCol(e)
		' Edits in rows past _currentValue are ignored. In other rows, column 1 goes to
		' _labelXValues and column 2 to _columnOffsets, and each new value is read from the
		' editor's text.
		If row <= _currentValue Then
			If col = 1 Then
				_labelXValues(row) = ParseFloat(GetControlText(GetGridEditor(GetResultGrid(Me))))
			ElseIf col = 2 Then
				_columnOffsets(row) = ParseFloat(GetControlText(GetGridEditor(GetResultGrid(Me))))
			End If
			_gridRowIndex = -1
		End If
	End Sub

End Class
End Namespace
