' Runs a repeated two-sweep calculation over stages 1 to _columnCount, using the form's shared
' arrays, and writes a step-by-step trace of every pass into the station list grid. Each pass
' first runs a forward sweep that fills Curvature upward from stage 2. A backward sweep then fills
' Gradients and Targets downward from _columnCount - 1, using the Curvature values just computed.
' After the sweeps a load is computed at each end, and passes repeat until the two loads agree
' within 0.00001. Inputs, SegmentCounts and _columnCount must be set before the call, and the
' arrays must reach index _columnCount.
Namespace PMT
Partial Public Class KANBAN
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' The incoming value of forwardLoad is ignored: it is reset to 0, rewritten on every pass, and
	''' finally returns the clamped load that is also stored in LoadValue. The code after the sweeps
	''' reads indexes 2 and _columnCount - 1, so it assumes _columnCount is at least 2.
	''' </summary>
	Private Sub ComputeAndDisplayResults(ByRef forwardLoad As Single)
		Dim tolerance, forwardSum, backwardSum, stageLoad, balance As Single
		Dim iteration, stage As Integer
		Dim rowText As String
		Dim factor As Single
		Dim cells As C1.Win.C1FlexGrid.CellRange

		iteration = 0
		' Suspends grid redraw while many rows are appended; the matching EndUpdate runs only
		' after the loop finishes.
		GetStationList(Me).BeginUpdate()
		' Cuts the grid down to its first row, which drops the trace of any earlier run.
		GetStationList(Me).Rows.Count = 1
		forwardLoad = 0
		' This is an absolute limit on the gap between the two end loads, not a relative one.
		tolerance = 0.00001
		' Seeds the starting state. Curvature(1) is never recomputed. Gradients(2..n) starts from
		' Inputs and is overwritten by each backward sweep, except Gradients(_columnCount), which
		' stays at Inputs(_columnCount).
		Curvature(1) = Inputs(1)

		For stage = 2 To _columnCount
			Gradients(stage) = Inputs(stage)
		Next stage

		iteration = 0
		' The body always runs at least once. The loop ends only when the end loads agree within
		' tolerance; iteration is used only for labels and for trimming the grid. If a value
		' becomes NaN, the Loop While comparison is False and the loop stops.
		Do
			iteration = iteration + 1
			' This limits how far the grid grows. With _columnCount = 5, pass 31 gives 155 > 150,
			' so from then on each pass first clears the grid, and only the latest pass's rows
			' stay visible.
			If iteration * _columnCount > 150 Then GetStationList(Me).Rows.Count = 1

			' Adds the heading row for this pass, shown white on black.
			rowText = LookupResourceByIndex(70394) & CStr(iteration)
			GetStationList(Me).AddItem(rowText)
			' AddItem appends at the bottom, so Rows.Count - 1 is the row just added. The range
			' covers its columns 0 and 1, and StyleNew gives that range its own style without
			' changing other rows.
			cells = GetStationList(Me).GetCellRange(GetStationList(Me).Rows.Count - 1, 0, GetStationList(Me).Rows.Count - 1, 1)
			cells.StyleNew.BackColor = Color.Black
			cells.StyleNew.ForeColor = Color.White

			' Adds a green sub-heading row followed by a plain row from the fixed cell texts.
			GetStationList(Me).AddItem(ResourceKeys.CellText.iNUBykasOba & LookupResourceByIndex(70416))
			cells = GetStationList(Me).GetCellRange(GetStationList(Me).Rows.Count - 1, 0, GetStationList(Me).Rows.Count - 1, 1)
			cells.StyleNew.BackColor = Color.LimeGreen
			GetStationList(Me).AddItem(ResourceKeys.CellText.efWByQ8x6rC)

			' Stage 1 is only displayed. Its Curvature is the seeded Inputs(1) and is never
			' recomputed.
			stage = 1
			rowText = LookupResourceByIndex(70450) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(5734) & Format(stage + 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(14346)
			GetStationList(Me).AddItem(rowText)
			cells = GetStationList(Me).GetCellRange(GetStationList(Me).Rows.Count - 1, 0, GetStationList(Me).Rows.Count - 1, 1)
			cells.StyleNew.BackColor = Color.LightYellow
			rowText = LookupResourceByIndex(59314) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(121622)
			GetStationList(Me).AddItem(rowText)
			rowText = LookupResourceByIndex(121680) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(5734) & Format(stage + 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(70488) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(5734) & Format(stage + 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(70504) & Format(Curvature(stage), LookupResourceByIndex(6982))
			GetStationList(Me).AddItem(rowText)

			' Forward sweep
			For stage = 2 To _columnCount - 1
				' VB evaluates this as (1 / Curvature(stage - 1)) * term. It uses
				' Gradients(stage) from the previous backward sweep, or the seed on the first
				' pass. With _columnCount = 2 neither sweep loop runs.
				forwardSum = 1.0 / Inputs(stage) + 1.0 / Curvature(stage - 1) * CalculateAlternateTerm(Curvature(stage - 1), Gradients(stage), SegmentCounts(stage))
				' Curvature is the reciprocal of a sum of reciprocals. For example, with
				' Inputs(stage) = 2, Curvature(stage - 1) = 4 and a term of 2, forwardSum = 0.5 +
				' 0.25 * 2 = 1, so Curvature(stage) = 1. A zero divisor in Single arithmetic gives
				' Infinity rather than an error.
				Curvature(stage) = 1.0 / forwardSum
				' Uses the same arguments as the term above, but with SegmentCounts(stage) + 1.
				factor = CalculateAlternateTerm(Curvature(stage - 1), Gradients(stage), SegmentCounts(stage) + 1)
				' This stageLoad is used only for the trace rows and balance below. The value that
				' is tested for convergence is computed after the backward sweep.
				stageLoad = Gradients(stage) * (1 - factor)

				rowText = LookupResourceByIndex(70450) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(5734) & Format(stage + 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(14346)
				GetStationList(Me).AddItem(rowText)
				cells = GetStationList(Me).GetCellRange(GetStationList(Me).Rows.Count - 1, 0, GetStationList(Me).Rows.Count - 1, 1)
				cells.StyleNew.BackColor = Color.LightYellow

				' The next rows trace the inputs, the term, the load and the balance for the pair
				' stage - 1 to stage.
				rowText = LookupResourceByIndex(121754) & Format(stage - 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(5734) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(5740)
				GetStationList(Me).AddItem(rowText)
				rowText = LookupResourceByIndex(70690) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(70736)
				GetStationList(Me).AddItem(rowText)

				rowText = LookupResourceByIndex(70566) & Format(stage - 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(5734) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(5690) & Format(Curvature(stage - 1), LookupResourceByIndex(6982))
				rowText &= LookupResourceByIndex(70582) & Format(stage - 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(5734) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(5690) & Format(Gradients(stage), LookupResourceByIndex(6982))
				rowText &= LookupResourceByIndex(70598) & Format(stage - 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(5734) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(5690) & Format(SegmentCounts(stage) + 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(14346)
				rowText &= LookupResourceByIndex(70528) & Format(CalculateAlternateTerm(Curvature(stage - 1), Gradients(stage), SegmentCounts(stage) + 1), LookupResourceByIndex(42464))
				GetStationList(Me).AddItem(rowText)

				rowText = LookupResourceByIndex(29200) & Format(stage - 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(5734) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(5740)
				rowText &= LookupResourceByIndex(19244) & Format(Gradients(stage), LookupResourceByIndex(6982)) & LookupResourceByIndex(57698) & Format(factor, LookupResourceByIndex(6982)) & LookupResourceByIndex(5740)
				rowText &= LookupResourceByIndex(70528) & Format(stageLoad, LookupResourceByIndex(6982))
				GetStationList(Me).AddItem(rowText)

				' balance is displayed only and does not feed back into Curvature, Gradients or
				' the loop test.
				balance = 1.0 / Inputs(stage) + 1.0 / stageLoad - 1 / Gradients(stage)
				rowText = LookupResourceByIndex(70618) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(5734) & Format(stage + 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(5690)
				rowText &= LookupResourceByIndex(70632) & Format(Inputs(stage), LookupResourceByIndex(6982)) & LookupResourceByIndex(70640) & Format(stageLoad, LookupResourceByIndex(6982))
				rowText &= LookupResourceByIndex(70652) & Format(Gradients(stage), "") & LookupResourceByIndex(5740)
				rowText &= LookupResourceByIndex(70528) & Format(balance, LookupResourceByIndex(6982))
				GetStationList(Me).AddItem(rowText)

				' Shows the Curvature(stage) just stored, which the next forward step reads as
				' Curvature(stage - 1).
				rowText = LookupResourceByIndex(121680) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(5734) & Format(stage + 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(70488) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(5734) & Format(stage + 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(70504) & Format(Curvature(stage), LookupResourceByIndex(6982))
				GetStationList(Me).AddItem(rowText)
			Next stage

			' These are separator rows and an orange-red heading that mark the start of the
			' backward trace.
			GetStationList(Me).AddItem(LookupResourceByIndex(2248))
			GetStationList(Me).AddItem(LookupResourceByIndex(121812))
			cells = GetStationList(Me).GetCellRange(GetStationList(Me).Rows.Count - 1, 0, GetStationList(Me).Rows.Count - 1, 1)
			cells.StyleNew.BackColor = Color.OrangeRed
			GetStationList(Me).AddItem(LookupResourceByIndex(121880))

			' The backward trace starts from the last stage. Its Gradients value is the seed from
			' Inputs(_columnCount), which neither sweep changes.
			stage = _columnCount
			rowText = LookupResourceByIndex(70450) & Format(stage - 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(5734) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(14346)
			GetStationList(Me).AddItem(rowText)
			cells = GetStationList(Me).GetCellRange(GetStationList(Me).Rows.Count - 1, 0, GetStationList(Me).Rows.Count - 1, 1)
			cells.StyleNew.BackColor = Color.LightYellow
			rowText = LookupResourceByIndex(59314) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(121990)
			GetStationList(Me).AddItem(rowText)
			rowText = LookupResourceByIndex(122040) & Format(stage - 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(5734) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(70674) & Format(stage - 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(5734) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(70504) & Format(Gradients(stage), LookupResourceByIndex(6982))
			GetStationList(Me).AddItem(rowText)

			' Backward sweep
			For stage = _columnCount - 1 To 2 Step -1
				' The descending order matters. Gradients(stage + 1) has already been updated in
				' this sweep, and Curvature(stage) comes from this pass's forward sweep.
				backwardSum = 1.0 / Inputs(stage) + 1.0 / Gradients(stage + 1) * CalculateSeriesTerm(Curvature(stage), Gradients(stage + 1), SegmentCounts(stage + 1))
				' Both the sum above and Targets below call CalculateSeriesTerm with the same
				' arguments, so Targets(stage) holds the term used in Gradients(stage). Only
				' Targets(2) to Targets(_columnCount - 1) are written here.
				Gradients(stage) = 1.0 / backwardSum
				Targets(stage) = CalculateSeriesTerm(Curvature(stage), Gradients(stage + 1), SegmentCounts(stage + 1))
				' This mirrors the forward sweep's factor, shifted one stage up and using
				' SegmentCounts(stage + 1) + 1.
				factor = CalculateAlternateTerm(Curvature(stage), Gradients(stage + 1), SegmentCounts(stage + 1) + 1)
				stageLoad = Gradients(stage + 1) * (1 - factor)

				rowText = LookupResourceByIndex(70450) & Format(stage - 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(5734) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(14346)
				GetStationList(Me).AddItem(rowText)
				cells = GetStationList(Me).GetCellRange(GetStationList(Me).Rows.Count - 1, 0, GetStationList(Me).Rows.Count - 1, 1)
				cells.StyleNew.BackColor = Color.LightYellow

				rowText = LookupResourceByIndex(121754) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(5734) & Format(stage + 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(5740)
				GetStationList(Me).AddItem(rowText)
				rowText = LookupResourceByIndex(70690) & Format(stage + 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(70736)
				GetStationList(Me).AddItem(rowText)

				rowText = LookupResourceByIndex(70566) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(5734) & Format(stage + 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(5690) & Format(Curvature(stage), LookupResourceByIndex(6982))
				rowText &= LookupResourceByIndex(70582) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(5734) & Format(stage + 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(5690) & Format(Gradients(stage + 1), LookupResourceByIndex(6982))
				rowText &= LookupResourceByIndex(70598) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(5734) & Format(stage + 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(5690) & Format(SegmentCounts(stage + 1) + 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(14346)
				rowText &= LookupResourceByIndex(70528) & Format(CalculateAlternateTerm(Curvature(stage), Gradients(stage + 1), SegmentCounts(stage + 1) + 1), LookupResourceByIndex(42464))
				GetStationList(Me).AddItem(rowText)

				rowText = LookupResourceByIndex(29200) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(5734) & Format(stage + 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(5740)
				rowText &= LookupResourceByIndex(19244) & Format(Gradients(stage + 1), LookupResourceByIndex(6982)) & LookupResourceByIndex(57698) & Format(factor, LookupResourceByIndex(6982)) & LookupResourceByIndex(5740)
				rowText &= LookupResourceByIndex(70528) & Format(stageLoad, LookupResourceByIndex(6982))
				GetStationList(Me).AddItem(rowText)

				' As in the forward sweep, balance is only displayed. Here it is measured against
				' Curvature(stage) instead of Gradients(stage).
				balance = 1.0 / Inputs(stage) + 1.0 / stageLoad - 1 / Curvature(stage)
				rowText = LookupResourceByIndex(70772) & Format(stage - 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(5734) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(5690)
				rowText &= LookupResourceByIndex(70632) & Format(Inputs(stage), LookupResourceByIndex(6982)) & LookupResourceByIndex(70640) & Format(stageLoad, LookupResourceByIndex(6982))
				rowText &= LookupResourceByIndex(70652) & Format(Curvature(stage), LookupResourceByIndex(6982)) & LookupResourceByIndex(5740)
				rowText &= LookupResourceByIndex(70528) & Format(balance, LookupResourceByIndex(6982))
				GetStationList(Me).AddItem(rowText)

				' Shows the Gradients(stage) just stored, which the next, lower step reads as
				' Gradients(stage + 1).
				rowText = LookupResourceByIndex(122040) & Format(stage - 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(5734) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(70674) & Format(stage - 1, LookupResourceByIndex(2254)) & LookupResourceByIndex(5734) & Format(stage, LookupResourceByIndex(2254)) & LookupResourceByIndex(70504) & Format(Gradients(stage), LookupResourceByIndex(6982))
				GetStationList(Me).AddItem(rowText)
			Next stage

			' This is the load at the first end. Passing Inputs(1) matches Curvature(1), which was
			' seeded from it. It uses the Gradients(2) that this pass's backward sweep has just
			' written.
			forwardLoad = Inputs(1) * (1 - CalculateSeriesTerm(Inputs(1), Gradients(2), SegmentCounts(2) + 1))
			' Load at the last end, built from the final forward Curvature and
			' Gradients(_columnCount). The difference between this and forwardLoad is the loop
			' test.
			stageLoad = Inputs(_columnCount) * (1 - CalculateAlternateTerm(Curvature(_columnCount - 1), Gradients(_columnCount), SegmentCounts(_columnCount) + 1))

			' Both end loads are shown on every pass, so the grid shows how they move toward each
			' other.
			rowText = LookupResourceByIndex(122118) & Format(forwardLoad, LookupResourceByIndex(42464))
			GetStationList(Me).AddItem(rowText)
			rowText = LookupResourceByIndex(122178) & Format(stageLoad, LookupResourceByIndex(42464))
			GetStationList(Me).AddItem(rowText)
		Loop While Math.Abs(forwardLoad - stageLoad) >= tolerance

		' Keeps the smaller of the two loads, which after the loop differ by less than the
		' tolerance. For example, 3.000004 and 3.000001 give 3.000001.
		If forwardLoad > stageLoad Then forwardLoad = stageLoad
		' The same result is left in the ByRef argument and in the LoadValue field.
		LoadValue = forwardLoad
		' Redraw resumes only here, so the whole trace appears at once when the calculation ends.
		GetStationList(Me).EndUpdate()
	End Sub

End Class
End Namespace
