' Returns the form to an empty state: ResetInputsAndGrids first has ResetDataArrays zero the data
' arrays, chart series and flow items, then clears the system grid, resets selection state,
' shrinks three grids and re-enables four entry boxes.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Namespace PMT
Partial Public Class flabgl
	Inherits System.Windows.Forms.Form
	
	
	
	Private Sub HandleFormLoad2(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
	End Sub
	
	
	Private Sub ResetInputsAndGrids()
		Call ResetDataArrays()
		ClearGridContents(GetGlobalSystemGrid(Me))
		_selectedIndex = 0
		ThresholdIndex = 0
		ShowValues = -1
		' The input grid keeps two rows, while the protocol and output grids keep one each.
		SetGridRowCount(GetRows(GetInputGrid(Me)), 2)
		SetGridRowCount(GetRows(GetProtocolGrid(Me)), 1)
		SetGridRowCount(GetRows(GetOutputGrid(Me)), 1)
		SetControlEnabled(GetQuantityBox(Me), True)
		SetControlEnabled(GetCycleTimeBox(Me), True)
		SetControlEnabled(GetTimeBox(Me), True)
		SetControlEnabled(GetNpBox(Me), True)
		
	End Sub
	
	Private Sub ResetDataArrays()
		Dim Index As Integer
		Dim i As Integer
		' Indices 1 to 30 are cleared, and index 0 is never touched.
		For Index = 1 To 30
			ColorIndices(Index) = 0
			Priorities(Index) = 0
			Thresholds(Index) = 0
			
			Geometry.UiDefaults.ChildCounts(Index) = 0
			
			HiddenFlags(Index) = 0
			
			Geometry.UiDefaults.Factors(Index) = 0
			Geometry.UiDefaults.Durations(Index) = 0
			
			' Only column 1 of PairFloatGrid is cleared for each row.
			PairFloatGrid(Index, 1) = 0
			ItemCounts(Index) = 0
			LabelValues(Index) = 0
			RowStates(Index) = 0
			' The inner loop zeroes all 30 by 30 cells of the three two-dimensional arrays.
			For i = 1 To 30
				Coefficients(Index, i) = 0
				Geometry.UiDefaults.Ranks(Index, i) = 0
				Geometry.UiDefaults.LinkTargets(Index, i) = 0
			Next 
		Next 
		
		With CType(GetFlexChart(Me), C1.Win.Chart.FlexChart)
			ClearChartSeries(.Series)
		End With
		
		ClearItemList(CType(GetAddFlow(Me), Lassalle.Flow.AddFlow).Items)
	End Sub
End Class
End Namespace
