' Computes cost figures from per-row, per-column grids and appends three labelled tables plus
' summary lines to the result grid. It then fills the position arrays and calls gantt().
' BerechneKosten works in one pass: cumulative differences feed the first table and TotalCost,
' rises in ValueGrid add the PN term, and per-column stacking gives each position a start and end
' value. The help members open help either by topic id or by a path built from FlexGridHelpers,
' depending on that helper's IsReady flag.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class GanttChartForm2
    Inherits System.Windows.Forms.Form

    Public Sub BerechneKosten()
        Dim i, j As Integer
        Dim TH(,) As Single
        Dim PG(,) As Single
        Dim TGp(,) As Single
        Dim S As Single
        Dim AMk As CellRange
        Dim PN, SGP As Single
        Dim NP As Integer
        Dim C1f As C1FlexGrid
        Dim P0 As C1FlexGrid
        Dim P1 As C1FlexGrid

        ' The arrays are fixed at 10 by 40, so _rowCount must stay at or below 10 and _columnCount
        ' at or below 40. Column 0 is never written and stays zero, so j - 1 at j = 1 starts each
        ' running sum from zero.
        ReDim TH(10, 40)
        ReDim PG(10, 40)
        ReDim TGp(10, 40)
        For i = 1 To _rowCount
            For j = 1 To _columnCount
                TH(i, j) = TH(i, j - 1) + CostGrid(i, j)
                PG(i, j) = PG(i, j - 1) + CellValues(i, j)
                ' TGp is cumulative CostGrid minus cumulative CellValues. For a row with costs 2,
                ' 3 and values 1, 4, TH is 2, 5, PG is 1, 5 and TGp is 1, 0.
                TGp(i, j) = TH(i, j) - PG(i, j)
            Next ' j
        Next ' i

        CType(GetResultGrid(Me), C1FlexGrid).AddItem(CStr(ResolveLookupValue(212528)))
        _reportText = CStr(ResolveLookupValue(212496))
        For j = 1 To _columnCount
            _reportText = _reportText & CStr(ResolveLookupValue(5522)) & Format(j, "")
        Next ' j
        CType(GetResultGrid(Me), C1FlexGrid).AddItem(_reportText)
        C1f = CType(GetResultGrid(Me), C1FlexGrid)
        ' Only the header row just added is the last row, so only it is tinted, from column 1 to
        ' the final column.
        AMk = C1f.GetCellRange(C1f.Rows.Count - 1, 1, C1f.Rows.Count - 1, C1f.Cols.Count - 1)
        AMk.StyleNew.BackColor = Color.LightYellow
        C1f = Nothing

        TotalCost = 0
        For i = 1 To _rowCount
            _reportText = Format(i, "")
            For j = 1 To _columnCount
                _reportText = _reportText & CStr(ResolveLookupValue(5522)) & TGp(i, j)
                ' Each period's difference is weighted by that row's Column2Values. In the example
                ' above with a weight of 10, the row adds 10 * 1 + 10 * 0 = 10.
                TotalCost = TotalCost + Column2Values(i) * TGp(i, j)
            Next ' j
            CType(GetResultGrid(Me), C1FlexGrid).AddItem(_reportText)
        Next ' i
        _reportText = CStr(ResolveLookupValue(212554)) & Format(TotalCost, CStr(ResolveLookupValue(2254)))
        CType(GetResultGrid(Me), C1FlexGrid).AddItem(_reportText)

        CType(GetResultGrid(Me), C1FlexGrid).AddItem(CStr(ResolveLookupValue(211704)))
        _reportText = CStr(ResolveLookupValue(212496))
        For j = 1 To _columnCount
            _reportText = _reportText & CStr(ResolveLookupValue(5522)) & Format(j, "")
        Next ' j
        CType(GetResultGrid(Me), C1FlexGrid).AddItem(_reportText)
        P0 = CType(GetResultGrid(Me), C1FlexGrid)
        AMk = P0.GetCellRange(P0.Rows.Count - 1, 1, P0.Rows.Count - 1, P0.Cols.Count - 1)
        AMk.StyleNew.BackColor = Color.LightYellow
        P0 = Nothing
        For i = 1 To _rowCount
            _reportText = Format(i, "")
            For j = 1 To _columnCount
                _reportText = _reportText & CStr(ResolveLookupValue(5522)) & ValueGrid(i, j)
            Next ' j
            CType(GetResultGrid(Me), C1FlexGrid).AddItem(_reportText)
        Next ' i

        CType(GetResultGrid(Me), C1FlexGrid).AddItem(CStr(ResolveLookupValue(212582)))
        _reportText = CStr(ResolveLookupValue(212496))
        For j = 1 To _columnCount
            _reportText = _reportText & CStr(ResolveLookupValue(5522)) & Format(j, "")
        Next ' j
        CType(GetResultGrid(Me), C1FlexGrid).AddItem(_reportText)
        P1 = CType(GetResultGrid(Me), C1FlexGrid)
        AMk = P1.GetCellRange(P1.Rows.Count - 1, 1, P1.Rows.Count - 1, P1.Cols.Count - 1)
        AMk.StyleNew.BackColor = Color.LightYellow
        P1 = Nothing
        For i = 1 To _rowCount
            _reportText = Format(i, "")
            For j = 1 To _columnCount
                ' S flags a rise in ValueGrid from the previous column. At j = 1 it compares
                ' against the zero column, so any positive first value counts as a rise.
                If ValueGrid(i, j - 1) < ValueGrid(i, j) Then
                    S = 1
                Else
                    S = 0
                End If
                _reportText = _reportText & CStr(ResolveLookupValue(5522)) & S
            Next ' j
            CType(GetResultGrid(Me), C1FlexGrid).AddItem(_reportText)
        Next ' i

        PN = 0
        For i = 1 To _rowCount
            For j = 1 To _columnCount
                ' This repeats the test behind the S flags, so PN adds the row's Column1Values
                ' once for each 1 shown in the third table.
                If ValueGrid(i, j - 1) < ValueGrid(i, j) Then
                    PN = PN + Column1Values(i)
                End If
            Next ' j
        Next ' i
        For i = 1 To _rowCount
            ' A row with cost in column 1 but no value there also adds its Column1Values once.
            If CostGrid(i, 1) > 0 And ValueGrid(i, 1) = 0 Then
                PN = PN + Column1Values(i)
            End If
        Next ' i
        ' PN is added only after the total line has been written, so that line shows TotalCost
        ' without PN.
        TotalCost = TotalCost + PN
        CType(GetResultGrid(Me), C1FlexGrid).AddItem(CStr(ResolveLookupValue(212630)) & Format(PN, CStr(ResolveLookupValue(33018))))

        SurchargeTotal = 0
        Position = 0
        SGP = 0
        For j = 1 To _columnCount
            For i = 1 To _rowCount
                ' ParentIndex(j) ends as the last row whose value is exactly 1. If no row matches
                ' and the entry is 0, it takes the previous column's entry.
                If ValueGrid(i, j) = 1 Then
                    ParentIndex(j) = i
                End If
            Next ' i
            If ParentIndex(j) = 0 Then
                ParentIndex(j) = ParentIndex(j - 1)
            End If

            NP = 0
            ' The parent row's cost is stacked first, and the other costed rows follow in row
            ' order. For parent row 2 with cost 3 and row 1 with cost 2, position 1 spans 0 to 3
            ' and position 2 spans 3 to 5.
            For i = 1 To _rowCount
                If CostGrid(i, j) > 0 And ParentIndex(j) = i Then
                    Position = Position + 1
                    ItemIndices(Position) = i
                    ResultCosts(Position) = SGP
                    SubtotalCosts(Position) = SGP + CostGrid(i, j)
                    Labels(Position) = Format(CostGrid(i, j), CStr(ResolveLookupValue(2254)))
                    SGP = SubtotalCosts(Position)
                    NP = i
                End If
            Next ' i
            For i = 1 To _rowCount
                If CostGrid(i, j) > 0 And Not NP = i Then
                    Position = Position + 1
                    ItemIndices(Position) = i
                    ResultCosts(Position) = SGP
                    SubtotalCosts(Position) = SGP + CostGrid(i, j)
                    Labels(Position) = Format(CostGrid(i, j), CStr(ResolveLookupValue(2254)))
                    SGP = SubtotalCosts(Position)
                End If
            Next ' i
            ' After each column, the next column's stack starts at the running sum of
            ' _resultValues, not at the end of the stacked costs.
            SurchargeTotal = SurchargeTotal + _resultValues(j)
            SGP = SurchargeTotal
        Next ' j

        ' gantt() is called only after Position and the per-position arrays have been filled.
        gantt()

    End Sub

    Private Overloads Sub OnHelpRequested(ByVal name As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' If the helper is not ready, help opens by topic id. Otherwise it opens a path built from
        ' the helper's values.
        If Not Helpers.FlexGridHelpers.IsReady Then
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic,
                          System.Windows.Forms.HelpNavigator.TopicId, ResolveLookupValue(212656))
        Else
            Dim Nachricht As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(23800)
            Help.ShowHelp(Me, Nachricht)
        End If
    End Sub

    Public Sub HilfeAufrufen()

        ' HilfeAufrufen uses the same path as the ready branch of the HelpRequested handler,
        ' without checking IsReady.
        Dim Nachricht As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(23800)
        Help.ShowHelp(Me, Nachricht)

    End Sub

End Class

End Namespace
