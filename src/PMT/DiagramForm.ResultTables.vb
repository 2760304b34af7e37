' Rebuilds the result tables on the diagram form from arrays that must already hold computed
' values. There are three data grids with one row per item, three constants grids laid out in
' sections, and three list grids that are emptied. Row and column counts are set first, then
' header text and blue header styling, then the values. ColumnCount above 1 adds a second group to
' DataGroup1, ConstantsGroup1 and ConstantsGroup2, and HasOverride adds DataGroup2. LayerCount
' adds a layer column or section when it is above 1 and above 2, and the shared field _selection
' holds each range as it is styled.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class DiagramForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Only the tests LayerCount &gt; 1 and LayerCount &gt; 2 are made, so at most three layers are
	''' written. Column counts of 4 + LayerCount or 1 + LayerCount still grow with any larger value,
	''' and the extra columns stay blank.
	''' </summary>
	Public Sub DatenAufbau()
		
		' i serves as the item loop counter in the data tables. In the constants sections it is a
		' zero-based group selector, read as i + 1.
		Dim i As Integer
		Dim row As Integer
		Dim maxValue As Single
		
		' Row 0 is the header and rows 1..ItemLimit hold one item each, so ItemLimit 20 gives 21
		' rows.
		SetRowCount2(GetGridRows(GetDataGroup0(Me)), ItemLimit + 1)
		SetRowCount2(GetGridRows(GetDataGroup1(Me)), ItemLimit + 1)
		SetRowCount2(GetGridRows(GetDataGroup2(Me)), ItemLimit + 1)
		' Thirty rows give room for the largest constants layout, which needs 24 rows with three
		' layers as traced below. Each grid is trimmed once it is filled, unless its block is
		' skipped.
		SetRowCount2(GetGridRows(GetConstantsGroup0(Me)), 30)
		SetRowCount2(GetGridRows(GetConstantsGroup1(Me)), 30)
		SetRowCount2(GetGridRows(GetConstantsGroup2(Me)), 30)
		' Nothing further down this method writes to these list grids, so they are left with zero
		' rows.
		SetRowCount2(GetGridRows(GetList1(Me)), 0)
		SetRowCount2(GetGridRows(GetList20(Me)), 0)
		SetRowCount2(GetGridRows(GetList21(Me)), 0)
		
		' Only the Content flag is passed, so cell formatting is not asked to be cleared, only the
		' values.
		ClearGrid(GetDataGroup0(Me), ClearFlags.Content)
		ClearGrid(GetDataGroup1(Me), ClearFlags.Content)
		ClearGrid(GetDataGroup2(Me), ClearFlags.Content)
		
		i = 0
		' Columns 0..3 are fixed and one column follows per layer at 4, 5 and 6, so LayerCount 2
		' gives 6 columns, 0..5. DataGroup2 is sized separately, and only under HasOverride.
		SetGridColumnCount(GetGridColumns(GetDataGroup0(Me)), 4 + LayerCount)
		i = 1
		SetGridColumnCount(GetGridColumns(GetDataGroup1(Me)), 4 + LayerCount)
		
		' InitializeGridLayouts runs after both column counts are set and before any header text
		' is written. Keep it in that position if this sequence is reordered.
		InitializeGridLayouts(Nothing, Nothing)
		
		' The header labels come from resource objects. Columns 5 and 6 are labelled only when the
		' matching layer exists, which keeps them in line with the 4 + LayerCount column count.
		SetGridCell(GetDataGroup0(Me), 0, 0, GetResourceObject(111604))
		SetGridCell(GetDataGroup0(Me), 0, 1, GetResourceObject(111622))
		SetGridCell(GetDataGroup0(Me), 0, 2, GetResourceObject(69632))
		SetGridCell(GetDataGroup0(Me), 0, 3, GetResourceObject(111634))
		SetGridCell(GetDataGroup0(Me), 0, 4, GetResourceObject(111646))
		If LayerCount > 1 Then
			SetGridCell(GetDataGroup0(Me), 0, 5, GetResourceObject(111672))
		End If
		If LayerCount > 2 Then
			SetGridCell(GetDataGroup0(Me), 0, 6, GetResourceObject(111698))
		End If
		
		Dim firstGrid As C1FlexGrid = CType(GetDataGroup0(Me), C1FlexGrid)
		' The range covers row 0 from column 0 to the last column. StyleNew gives that range its
		' own style, so the blue fore color applies only to these header cells. _selection is
		' overwritten by every later styled range.
		_selection = GetGridCellRange(firstGrid, 0, 0, 0, GetGridColumnCount(GetGridColumns(firstGrid)) - 1)
		SetCellStyleForeColor(_selection.StyleNew, BlueColor())
		
		' maxValue ends as the largest BlockValues entry for group 1 over layers 1..3, starting
		' from 0. If every value is negative it stays 0, and indices 2 and 3 are read even when
		' LayerCount is 1.
		maxValue = 0
		For i = 1 To ItemLimit
			If maxValue < GetArrayValue3(BlockValues, 1, 1, i) Then
				maxValue = GetArrayValue3(BlockValues, 1, 1, i)
			End If
			If maxValue < GetArrayValue3(BlockValues, 1, 2, i) Then
				maxValue = GetArrayValue3(BlockValues, 1, 2, i)
			End If
			If maxValue < GetArrayValue3(BlockValues, 1, 3, i) Then
				maxValue = GetArrayValue3(BlockValues, 1, 3, i)
			End If
		Next
		
		' Row i shows item i. For Gains, BandValues, ChannelValues and BlockValues the first index
		' is the group (1 here) and the last is the item, and BlockValues's middle index is the
		' layer. Every value is formatted with resource 6572.
		For i = 1 To ItemLimit
			SetGridCell(GetDataGroup0(Me), i, 0, FormatValue(i, ""))
			SetGridCell(GetDataGroup0(Me), i, 1, FormatValue(GetArrayValue2(Gains, 1, i), GetResourceObject(6572)))
			SetGridCell(GetDataGroup0(Me), i, 2, FormatValue(GetArrayValue2(BandValues, 1, i), GetResourceObject(6572)))
			SetGridCell(GetDataGroup0(Me), i, 3, FormatValue(GetArrayValue2(ChannelValues, 1, i), GetResourceObject(6572)))
			SetGridCell(GetDataGroup0(Me), i, 4, FormatValue(GetArrayValue3(BlockValues, 1, 1, i), GetResourceObject(6572)))
			If LayerCount > 1 Then
				SetGridCell(GetDataGroup0(Me), i, 5, FormatValue(GetArrayValue3(BlockValues, 1, 2, i), GetResourceObject(6572)))
			End If
			If LayerCount > 2 Then
				SetGridCell(GetDataGroup0(Me), i, 6, FormatValue(GetArrayValue3(BlockValues, 1, 3, i), GetResourceObject(6572)))
			End If
		Next
		
		' DataGroup1 was already cleared above. It is filled only when ColumnCount > 1; otherwise
		' it keeps its blank ItemLimit + 1 rows and 4 + LayerCount columns.
		ClearGrid(GetDataGroup1(Me), ClearFlags.Content)
		If ColumnCount > 1 Then
			SetGridCell(GetDataGroup1(Me), 0, 0, GetResourceObject(111604))
			SetGridCell(GetDataGroup1(Me), 0, 1, GetResourceObject(111622))
			SetGridCell(GetDataGroup1(Me), 0, 2, GetResourceObject(69632))
			SetGridCell(GetDataGroup1(Me), 0, 3, GetResourceObject(111634))
			SetGridCell(GetDataGroup1(Me), 0, 4, GetResourceObject(111646))
			If LayerCount > 1 Then
				SetGridCell(GetDataGroup1(Me), 0, 5, GetResourceObject(111672))
			End If
			If LayerCount > 2 Then
				SetGridCell(GetDataGroup1(Me), 0, 6, GetResourceObject(111698))
			End If
			
			Dim secondGrid As C1FlexGrid = CType(GetDataGroup1(Me), C1FlexGrid)
			_selection = GetGridCellRange(secondGrid, 0, 0, 0, GetGridColumnCount(GetGridColumns(secondGrid)) - 1)
			SetCellStyleForeColor(_selection.StyleNew, BlueColor())
			
			' This is the same scan as for group 1, here over BlockValues with group index 2.
			maxValue = 0
			For i = 1 To ItemLimit
				If maxValue < GetArrayValue3(BlockValues, 2, 1, i) Then
					maxValue = GetArrayValue3(BlockValues, 2, 1, i)
				End If
				If maxValue < GetArrayValue3(BlockValues, 2, 2, i) Then
					maxValue = GetArrayValue3(BlockValues, 2, 2, i)
				End If
				If maxValue < GetArrayValue3(BlockValues, 2, 3, i) Then
					maxValue = GetArrayValue3(BlockValues, 2, 3, i)
				End If
			Next
			
			' Same cell layout as the group 1 table, with 2 as the first array index.
			For i = 1 To ItemLimit
				SetGridCell(GetDataGroup1(Me), i, 0, FormatValue(i, ""))
				SetGridCell(GetDataGroup1(Me), i, 1, FormatValue(GetArrayValue2(Gains, 2, i), GetResourceObject(6572)))
				SetGridCell(GetDataGroup1(Me), i, 2, FormatValue(GetArrayValue2(BandValues, 2, i), GetResourceObject(6572)))
				SetGridCell(GetDataGroup1(Me), i, 3, FormatValue(GetArrayValue2(ChannelValues, 2, i), GetResourceObject(6572)))
				SetGridCell(GetDataGroup1(Me), i, 4, FormatValue(GetArrayValue3(BlockValues, 2, 1, i), GetResourceObject(6572)))
				If LayerCount > 1 Then
					SetGridCell(GetDataGroup1(Me), i, 5, FormatValue(GetArrayValue3(BlockValues, 2, 2, i), GetResourceObject(6572)))
				End If
				If LayerCount > 2 Then
					SetGridCell(GetDataGroup1(Me), i, 6, FormatValue(GetArrayValue3(BlockValues, 2, 3, i), GetResourceObject(6572)))
				End If
			Next
		End If
		
		ClearGrid(GetDataGroup2(Me), ClearFlags.Content)
		' Without HasOverride, DataGroup2 keeps its previous column count and ends with only
		' cleared content in its ItemLimit + 1 rows.
		If HasOverride Then
			Dim deviationGrid As C1FlexGrid = CType(GetDataGroup2(Me), C1FlexGrid)
			SetGridColumnCount(GetGridColumns(deviationGrid), 1 + LayerCount)
			' The client width is split evenly, so a width of 500 with LayerCount 3 gives 4
			' columns of 125 each. The quotient is rounded by RoundValue before CInt.
			For i = 0 To GetGridColumnCount(GetGridColumns(deviationGrid)) - 1
				SetCellTextAlign(GetGridColumnAt(GetGridColumns(deviationGrid), i), TextAlignEnum.CenterCenter)
				SetGridColumnWidth(GetGridColumnAt(GetGridColumns(deviationGrid), i), CInt(RoundValue(GetClientSize(deviationGrid).Width / GetGridColumnCount(GetGridColumns(deviationGrid)))))
			Next
			EndGridUpdate(deviationGrid)
			
			SetGridCell(GetDataGroup2(Me), 0, 0, GetResourceObject(111604))
			SetGridCell(GetDataGroup2(Me), 0, 1, GetResourceObject(111724))
			If LayerCount > 1 Then
				SetGridCell(GetDataGroup2(Me), 0, 2, GetResourceObject(111744))
			End If
			If LayerCount > 2 Then
				SetGridCell(GetDataGroup2(Me), 0, 3, GetResourceObject(111764))
			End If
			
			Dim headerGrid As C1FlexGrid = CType(GetDataGroup2(Me), C1FlexGrid)
			_selection = GetGridCellRange(headerGrid, 0, 0, 0, GetGridColumnCount(GetGridColumns(headerGrid)) - 1)
			SetCellStyleForeColor(_selection.StyleNew, BlueColor())
			
			' Deviations is indexed by layer first and item second, unlike the group-first arrays
			' above. Its values use format resource 5492.
			For i = 1 To ItemLimit
				SetGridCell(GetDataGroup2(Me), i, 0, FormatValue(i, ""))
				SetGridCell(GetDataGroup2(Me), i, 1, FormatValue(GetArrayValue2(Deviations, 1, i), GetResourceObject(5492)))
				If LayerCount > 1 Then
					SetGridCell(GetDataGroup2(Me), i, 2, FormatValue(GetArrayValue2(Deviations, 2, i), GetResourceObject(5492)))
				End If
				If LayerCount > 2 Then
					SetGridCell(GetDataGroup2(Me), i, 3, FormatValue(GetArrayValue2(Deviations, 3, i), GetResourceObject(5492)))
				End If
			Next
		End If
		
		' i = 0 makes every i + 1 index in this block select group 1. row walks down the grid and
		' decides where each line lands.
		i = 0
		row = 0
		ClearGrid(GetConstantsGroup0(Me), ClearFlags.Content)
		
		' Each section puts a heading in column 1, tinted blue, followed by six label and value
		' pairs in columns 2 and 3.
		Dim constantsGrid0 As Object = GetConstantsGroup0(Me)
		SetGridCell(GetConstantsGroup0(Me), row, 1, GetResourceObject(111784))
		_selection = GetGridCellRange(CType(GetConstantsGroup0(Me), C1FlexGrid), row, 1, row, 1)
		SetCellStyleForeColor(_selection.StyleNew, BlueColor())
		row = row + 1
		SetGridCell(GetConstantsGroup0(Me), row, 2, GetResourceObject(111806))
		' MarginValues, PhaseValues, Coefficients, GainValues and TiltValues are indexed (group,
		' layer). CellSamples is indexed (group, layer, 1).
		SetGridCell(GetConstantsGroup0(Me), row, 3, FormatValue(GetArrayValue2(MarginValues, i + 1, 1), GetResourceObject(5492)))
		row = row + 1
		SetGridCell(GetConstantsGroup0(Me), row, 2, GetResourceObject(111840))
		SetGridCell(GetConstantsGroup0(Me), row, 3, FormatValue(GetArrayValue2(PhaseValues, i + 1, 1), GetResourceObject(5492)))
		row = row + 1
		SetGridCell(GetConstantsGroup0(Me), row, 2, GetResourceObject(111886))
		SetGridCell(GetConstantsGroup0(Me), row, 3, FormatValue(GetArrayValue2(Coefficients, i + 1, 1), GetResourceObject(5492)))
		row = row + 1
		SetGridCell(GetConstantsGroup0(Me), row, 2, GetResourceObject(111932))
		SetGridCell(GetConstantsGroup0(Me), row, 3, FormatValue(GetArrayValue2(GainValues, i + 1, 1), GetResourceObject(5492)))
		row = row + 1
		SetGridCell(GetConstantsGroup0(Me), row, 2, GetResourceObject(111982))
		SetGridCell(GetConstantsGroup0(Me), row, 3, FormatValue(GetArrayValue2(TiltValues, i + 1, 1), GetResourceObject(5492)))
		row = row + 1
		SetGridCell(GetConstantsGroup0(Me), row, 2, GetResourceObject(112026))
		SetGridCell(GetConstantsGroup0(Me), row, 3, FormatValue(GetArrayValue3(CellSamples, i + 1, 1, 1), GetResourceObject(5492)))
		' row is 6 at this point, so row + 8 = 14 makes rows 7..13 exist. The layer 2 heading and
		' its six entries are written there next.
		SetRowCount2(GetGridRows(constantsGrid0), row + 8)
		If LayerCount > 1 Then
			row = row + 1
			SetGridCell(GetConstantsGroup0(Me), row, 1, GetResourceObject(112070))
			_selection = GetGridCellRange(CType(GetConstantsGroup0(Me), C1FlexGrid), row, 1, row, 1)
			SetCellStyleForeColor(_selection.StyleNew, BlueColor())
			row = row + 1
			SetGridCell(GetConstantsGroup0(Me), row, 2, GetResourceObject(111806))
			SetGridCell(GetConstantsGroup0(Me), row, 3, FormatValue(GetArrayValue2(MarginValues, i + 1, 2), GetResourceObject(5492)))
			row = row + 1
			SetGridCell(GetConstantsGroup0(Me), row, 2, GetResourceObject(111840))
			SetGridCell(GetConstantsGroup0(Me), row, 3, FormatValue(GetArrayValue2(PhaseValues, i + 1, 2), GetResourceObject(5492)))
			row = row + 1
			SetGridCell(GetConstantsGroup0(Me), row, 2, GetResourceObject(111886))
			SetGridCell(GetConstantsGroup0(Me), row, 3, FormatValue(GetArrayValue2(Coefficients, i + 1, 2), GetResourceObject(5492)))
			row = row + 1
			SetGridCell(GetConstantsGroup0(Me), row, 2, GetResourceObject(111932))
			SetGridCell(GetConstantsGroup0(Me), row, 3, FormatValue(GetArrayValue2(GainValues, i + 1, 2), GetResourceObject(5492)))
			row = row + 1
			SetGridCell(GetConstantsGroup0(Me), row, 2, GetResourceObject(111982))
			SetGridCell(GetConstantsGroup0(Me), row, 3, FormatValue(GetArrayValue2(TiltValues, i + 1, 2), GetResourceObject(5492)))
			row = row + 1
			SetGridCell(GetConstantsGroup0(Me), row, 2, GetResourceObject(112026))
			SetGridCell(GetConstantsGroup0(Me), row, 3, FormatValue(GetArrayValue3(CellSamples, i + 1, 2, 1), GetResourceObject(5492)))
		End If
		' This runs whether or not the layer 2 block did. With LayerCount 1 it repeats 14; with
		' layer 2 written, row 13 gives 21 and reserves rows 14..20 for layer 3.
		SetRowCount2(GetGridRows(constantsGrid0), row + 8)
		If LayerCount > 2 Then
			row = row + 1
			SetGridCell(GetConstantsGroup0(Me), row, 1, GetResourceObject(112092))
			_selection = GetGridCellRange(CType(GetConstantsGroup0(Me), C1FlexGrid), row, 1, row, 1)
			SetCellStyleForeColor(_selection.StyleNew, BlueColor())
			row = row + 1
			SetGridCell(GetConstantsGroup0(Me), row, 2, GetResourceObject(111806))
			SetGridCell(GetConstantsGroup0(Me), row, 3, FormatValue(GetArrayValue2(MarginValues, i + 1, 3), GetResourceObject(5492)))
			row = row + 1
			SetGridCell(GetConstantsGroup0(Me), row, 2, GetResourceObject(111840))
			SetGridCell(GetConstantsGroup0(Me), row, 3, FormatValue(GetArrayValue2(PhaseValues, i + 1, 3), GetResourceObject(5492)))
			row = row + 1
			SetGridCell(GetConstantsGroup0(Me), row, 2, GetResourceObject(111886))
			SetGridCell(GetConstantsGroup0(Me), row, 3, FormatValue(GetArrayValue2(Coefficients, i + 1, 3), GetResourceObject(5492)))
			row = row + 1
			SetGridCell(GetConstantsGroup0(Me), row, 2, GetResourceObject(111932))
			SetGridCell(GetConstantsGroup0(Me), row, 3, FormatValue(GetArrayValue2(GainValues, i + 1, 3), GetResourceObject(5492)))
			row = row + 1
			SetGridCell(GetConstantsGroup0(Me), row, 2, GetResourceObject(111982))
			SetGridCell(GetConstantsGroup0(Me), row, 3, FormatValue(GetArrayValue2(TiltValues, i + 1, 3), GetResourceObject(5492)))
			row = row + 1
			SetGridCell(GetConstantsGroup0(Me), row, 2, GetResourceObject(112026))
			SetGridCell(GetConstantsGroup0(Me), row, 3, FormatValue(GetArrayValue3(CellSamples, i + 1, 3, 1), GetResourceObject(5492)))
		End If
		' row + 4 reserves the closing heading and its two entries, so with LayerCount 3, row 20
		' gives 24 rows covering 21..23. With LayerCount 1 it shrinks the grid from 14 to 10.
		SetRowCount2(GetGridRows(constantsGrid0), row + 4)
		row = row + 1
		' This closing section depends only on the group: EdgeValues(group, 1) and
		' Thresholds(group) are read once whatever LayerCount is.
		SetGridCell(GetConstantsGroup0(Me), row, 1, GetResourceObject(112114))
		_selection = GetGridCellRange(CType(GetConstantsGroup0(Me), C1FlexGrid), row, 1, row, 1)
		SetCellStyleForeColor(_selection.StyleNew, BlueColor())
		row = row + 1
		SetGridCell(GetConstantsGroup0(Me), row, 2, GetResourceObject(112136))
		SetGridCell(GetConstantsGroup0(Me), row, 3, FormatValue(GetArrayValue2(EdgeValues, i + 1, 1), GetResourceObject(5492)))
		row = row + 1
		SetGridCell(GetConstantsGroup0(Me), row, 2, GetResourceObject(112180))
		SetGridCell(GetConstantsGroup0(Me), row, 3, FormatValue(Thresholds(i + 1), GetResourceObject(5492)))
		' The grid is trimmed to exactly the rows used, row + 1. That gives 10 rows for LayerCount
		' 1, 17 for 2 and 24 for 3.
		SetRowCount2(GetGridRows(constantsGrid0), row + 1)
		
		' i = 1 now selects group 2 through i + 1, and row restarts at the top of ConstantsGroup1.
		i = 1
		row = 0
		ClearGrid(GetConstantsGroup1(Me), ClearFlags.Content)
		' When ColumnCount is 1 or less, ConstantsGroup1 stays cleared at the 30 rows set at the
		' start and is never trimmed.
		If ColumnCount > 1 Then
			' This block mirrors the ConstantsGroup0 block row for row, so the row counts traced
			' there apply here too. A change to one layout needs the same change in the other.
			Dim constantsGrid1 As Object = GetConstantsGroup1(Me)
			SetGridCell(GetConstantsGroup1(Me), row, 1, GetResourceObject(111784))
			_selection = GetGridCellRange(CType(GetConstantsGroup1(Me), C1FlexGrid), row, 1, row, 1)
			SetCellStyleForeColor(_selection.StyleNew, BlueColor())
			row = row + 1
			SetGridCell(GetConstantsGroup1(Me), row, 2, GetResourceObject(111806))
			SetGridCell(GetConstantsGroup1(Me), row, 3, FormatValue(GetArrayValue2(MarginValues, i + 1, 1), GetResourceObject(5492)))
			row = row + 1
			SetGridCell(GetConstantsGroup1(Me), row, 2, GetResourceObject(111840))
			SetGridCell(GetConstantsGroup1(Me), row, 3, FormatValue(GetArrayValue2(PhaseValues, i + 1, 1), GetResourceObject(5492)))
			row = row + 1
			SetGridCell(GetConstantsGroup1(Me), row, 2, GetResourceObject(111886))
			SetGridCell(GetConstantsGroup1(Me), row, 3, FormatValue(GetArrayValue2(Coefficients, i + 1, 1), GetResourceObject(5492)))
			row = row + 1
			SetGridCell(GetConstantsGroup1(Me), row, 2, GetResourceObject(111932))
			SetGridCell(GetConstantsGroup1(Me), row, 3, FormatValue(GetArrayValue2(GainValues, i + 1, 1), GetResourceObject(5492)))
			row = row + 1
			SetGridCell(GetConstantsGroup1(Me), row, 2, GetResourceObject(111982))
			SetGridCell(GetConstantsGroup1(Me), row, 3, FormatValue(GetArrayValue2(TiltValues, i + 1, 1), GetResourceObject(5492)))
			row = row + 1
			SetGridCell(GetConstantsGroup1(Me), row, 2, GetResourceObject(112026))
			SetGridCell(GetConstantsGroup1(Me), row, 3, FormatValue(GetArrayValue3(CellSamples, i + 1, 1, 1), GetResourceObject(5492)))
			' As in ConstantsGroup0, row is 6 here and 14 rows leave room for a layer 2 section.
			SetRowCount2(GetGridRows(constantsGrid1), row + 8)
			If LayerCount > 1 Then
				row = row + 1
				SetGridCell(GetConstantsGroup1(Me), row, 1, GetResourceObject(112070))
				_selection = GetGridCellRange(CType(GetConstantsGroup1(Me), C1FlexGrid), row, 1, row, 1)
				SetCellStyleForeColor(_selection.StyleNew, BlueColor())
				row = row + 1
				SetGridCell(GetConstantsGroup1(Me), row, 2, GetResourceObject(111806))
				SetGridCell(GetConstantsGroup1(Me), row, 3, FormatValue(GetArrayValue2(MarginValues, i + 1, 2), GetResourceObject(5492)))
				row = row + 1
				SetGridCell(GetConstantsGroup1(Me), row, 2, GetResourceObject(111840))
				SetGridCell(GetConstantsGroup1(Me), row, 3, FormatValue(GetArrayValue2(PhaseValues, i + 1, 2), GetResourceObject(5492)))
				row = row + 1
				SetGridCell(GetConstantsGroup1(Me), row, 2, GetResourceObject(111886))
				SetGridCell(GetConstantsGroup1(Me), row, 3, FormatValue(GetArrayValue2(Coefficients, i + 1, 2), GetResourceObject(5492)))
				row = row + 1
				SetGridCell(GetConstantsGroup1(Me), row, 2, GetResourceObject(111932))
				SetGridCell(GetConstantsGroup1(Me), row, 3, FormatValue(GetArrayValue2(GainValues, i + 1, 2), GetResourceObject(5492)))
				row = row + 1
				SetGridCell(GetConstantsGroup1(Me), row, 2, GetResourceObject(111982))
				SetGridCell(GetConstantsGroup1(Me), row, 3, FormatValue(GetArrayValue2(TiltValues, i + 1, 2), GetResourceObject(5492)))
				row = row + 1
				SetGridCell(GetConstantsGroup1(Me), row, 2, GetResourceObject(112026))
				SetGridCell(GetConstantsGroup1(Me), row, 3, FormatValue(GetArrayValue3(CellSamples, i + 1, 2, 1), GetResourceObject(5492)))
			End If
			SetRowCount2(GetGridRows(constantsGrid1), row + 8)
			If LayerCount > 2 Then
				row = row + 1
				SetGridCell(GetConstantsGroup1(Me), row, 1, GetResourceObject(112092))
				_selection = GetGridCellRange(CType(GetConstantsGroup1(Me), C1FlexGrid), row, 1, row, 1)
				SetCellStyleForeColor(_selection.StyleNew, BlueColor())
				row = row + 1
				SetGridCell(GetConstantsGroup1(Me), row, 2, GetResourceObject(111806))
				SetGridCell(GetConstantsGroup1(Me), row, 3, FormatValue(GetArrayValue2(MarginValues, i + 1, 3), GetResourceObject(5492)))
				row = row + 1
				SetGridCell(GetConstantsGroup1(Me), row, 2, GetResourceObject(111840))
				SetGridCell(GetConstantsGroup1(Me), row, 3, FormatValue(GetArrayValue2(PhaseValues, i + 1, 3), GetResourceObject(5492)))
				row = row + 1
				SetGridCell(GetConstantsGroup1(Me), row, 2, GetResourceObject(111886))
				SetGridCell(GetConstantsGroup1(Me), row, 3, FormatValue(GetArrayValue2(Coefficients, i + 1, 3), GetResourceObject(5492)))
				row = row + 1
				SetGridCell(GetConstantsGroup1(Me), row, 2, GetResourceObject(111932))
				SetGridCell(GetConstantsGroup1(Me), row, 3, FormatValue(GetArrayValue2(GainValues, i + 1, 3), GetResourceObject(5492)))
				row = row + 1
				SetGridCell(GetConstantsGroup1(Me), row, 2, GetResourceObject(111982))
				SetGridCell(GetConstantsGroup1(Me), row, 3, FormatValue(GetArrayValue2(TiltValues, i + 1, 3), GetResourceObject(5492)))
				row = row + 1
				SetGridCell(GetConstantsGroup1(Me), row, 2, GetResourceObject(112026))
				SetGridCell(GetConstantsGroup1(Me), row, 3, FormatValue(GetArrayValue3(CellSamples, i + 1, 3, 1), GetResourceObject(5492)))
			End If
			' Same reserve as for group 1: with three layers the count reaches 24 before the final
			' trim.
			SetRowCount2(GetGridRows(constantsGrid1), row + 4)
			row = row + 1
			SetGridCell(GetConstantsGroup1(Me), row, 1, GetResourceObject(112114))
			_selection = GetGridCellRange(CType(GetConstantsGroup1(Me), C1FlexGrid), row, 1, row, 1)
			SetCellStyleForeColor(_selection.StyleNew, BlueColor())
			row = row + 1
			SetGridCell(GetConstantsGroup1(Me), row, 2, GetResourceObject(112136))
			SetGridCell(GetConstantsGroup1(Me), row, 3, FormatValue(GetArrayValue2(EdgeValues, i + 1, 1), GetResourceObject(5492)))
			row = row + 1
			SetGridCell(GetConstantsGroup1(Me), row, 2, GetResourceObject(112180))
			SetGridCell(GetConstantsGroup1(Me), row, 3, FormatValue(Thresholds(i + 1), GetResourceObject(5492)))
			SetRowCount2(GetGridRows(constantsGrid1), row + 1)
		End If
		
		' ConstantsGroup2 is gated by ColumnCount, not HasOverride. Its section headings are not
		' tinted, and each layer has a single entry.
		ClearGrid(GetConstantsGroup2(Me), ClearFlags.Content)
		If ColumnCount > 1 Then
			Dim constantsGrid2 As Object = GetConstantsGroup2(Me)
			row = 0
			SetGridCell(GetConstantsGroup2(Me), row, 1, GetResourceObject(111784))
			row = row + 1
			SetGridCell(GetConstantsGroup2(Me), row, 2, GetResourceObject(112222))
			' Volumes is indexed (layer, 2, 1). The group selector i is not read in this block.
			SetGridCell(GetConstantsGroup2(Me), row, 3, FormatValue(GetArrayValue3(Volumes, 1, 2, 1), GetResourceObject(5492)))
			' row is 1 here, so 4 rows reserve rows 2..3 for the layer 2 heading and its entry.
			SetRowCount2(GetGridRows(constantsGrid2), row + 3)
			If LayerCount > 1 Then
				row = row + 1
				SetGridCell(GetConstantsGroup2(Me), row, 1, GetResourceObject(112070))
				row = row + 1
				SetGridCell(GetConstantsGroup2(Me), row, 2, GetResourceObject(112222))
				SetGridCell(GetConstantsGroup2(Me), row, 3, FormatValue(GetArrayValue3(Volumes, 2, 2, 1), GetResourceObject(5492)))
			End If
			' With LayerCount 1, row 1 gives 5 rows. With layer 2 written, row 3 gives 7, which
			' covers rows 4..5 for layer 3.
			SetRowCount2(GetGridRows(constantsGrid2), row + 4)
			If LayerCount > 2 Then
				row = row + 1
				SetGridCell(GetConstantsGroup2(Me), row, 1, GetResourceObject(112092))
				row = row + 1
				SetGridCell(GetConstantsGroup2(Me), row, 2, GetResourceObject(112222))
				SetGridCell(GetConstantsGroup2(Me), row, 3, FormatValue(GetArrayValue3(Volumes, 3, 2, 1), GetResourceObject(5492)))
			End If
			' The final trim leaves 2 rows for LayerCount 1, 4 for 2 and 6 for 3.
			SetRowCount2(GetGridRows(constantsGrid2), row + 1)
		End If
		
	End Sub
	
End Class
End Namespace
