' Builds a per-group load table and column chart from the series data, and handles the grid
' context-menu actions. BuildChart groups series by their Marks value, sums weighted costs per
' column for each group into List1 and FlexChart1, then lists each series' raw CostMatrix row.
' OnNpBoxValidated keeps RowCount between 1 and 30, which matches the fixed size of the times
' buffer in BuildChart. The menu handlers all act on whichever grid opened ContextMenuStrip1.
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart

Namespace PMT
    Partial Class DISPOSTF
        Inherits Form

        Private Sub BuildChart()
            Dim prg As Integer
            Dim idx As Integer
            Dim itm As Integer
            Dim row As Integer
            Dim times(30) As Single
            Dim found As Boolean
            Dim data(,) As Double
            Dim serie As C1.Win.Chart.Series
            Dim xValues() As Double
            Dim yValues() As Double

            ' Fewer than two columns leaves the grid and chart untouched apart from the scroll
            ' reset below.
            If RowCount >= 2 Then
                ' MatchIndex collects the distinct Marks values in order of first appearance, from
                ' index 1 to ColumnIndex; a Marks value of 0 is first stored back as 1.
                ColumnIndex = 0
                ReDim Preserve MatchIndex(ColumnIndex)
                For idx = 1 To SeriesCount
                    If Marks(idx) = 0 Then
                        Marks(idx) = 1
                    End If
                    ' While ColumnIndex is 0 this loop does not run, so the first series always
                    ' opens a new group.
                    For prg = 1 To ColumnIndex
                        If MatchIndex(prg) = Marks(idx) Then
                            found = True
                            Exit For
                        Else
                            found = False
                        End If
                    Next
                    If Not found Then
                        ColumnIndex = ColumnIndex + 1
                        ReDim Preserve MatchIndex(ColumnIndex)
                        MatchIndex(ColumnIndex) = Marks(idx)
                    End If
                Next

                List1.Clear(ClearFlags.Content)
                row = 0
                ' Row layout: a header row, one row per group, a Total row, then one row per
                ' series, which gives SeriesCount + ColumnIndex + 2.
                List1.Rows.Count = SeriesCount + ColumnIndex + 2
                List1.Cols.Count = RowCount + 1
                ' At least 16 columns are always shown, even when fewer are used, so the
                ' OnTexCopyClick export for List1 uses RowCount + 1 instead of Cols.Count.
                If RowCount < 15 Then
                    List1.Cols.Count = 16
                Else
                    List1.Cols.Count = RowCount + 1
                End If
                List1.Cols(0).TextAlign = TextAlignEnum.CenterCenter
                List1.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                List1.SetData(0, 0, Localization.SharedState.ProgramCaption)
                For idx = 1 To RowCount
                    List1.SetData(0, idx, idx.ToString())
                Next
            End If

            List1.TopRow = 0
            List1.LeftCol = 0

            If RowCount >= 2 Then
                ' data keeps the group sums by column and group so that the chart can reuse them
                ' without reading the grid back.
                ReDim data(RowCount, ColumnIndex)
                For idx = 1 To ColumnIndex
                    List1.SetData(idx, 0, Localization.SharedState.RowPrefix & Format(MatchIndex(idx), GetResourceByIndex(2254)))
                    For prg = 1 To RowCount
                        ' times is declared as 0 to 30, and this relies on OnNpBoxValidated
                        ' holding RowCount at 30 or less.
                        times(prg) = 0
                        For itm = 1 To SeriesCount
                            If Marks(itm) = 0 Then
                                Marks(itm) = 1
                            End If
                            If Marks(itm) = MatchIndex(idx) Then
                                ' Only positive costs count, and each one adds its series weight
                                ' as well. For example, weights 2 and 3 with costs 4 and 0 and
                                ' scale 0.5 give 2 + 4 × 0.5 = 4.
                                If CostMatrix(itm, prg) > 0 Then
                                    times(prg) = times(prg) + Weights(itm) + CostMatrix(itm, prg) * Scales(itm)
                                End If
                            End If
                        Next
                        data(prg, idx) = times(prg)
                        ' row is still 0 here, so each group's sums go to grid row idx.
                        List1.SetData(row + idx, prg, Format(times(prg), ""))
                    Next
                Next

                ' The Total row sits right after the group rows, and each series' unweighted
                ' CostMatrix values follow it on the rows after.
                List1.SetData(ColumnIndex + 1, 0, Localization.SharedState.TotalLabel)
                row = ColumnIndex + 1
                For idx = 1 To SeriesCount
                    row = row + 1
                    List1.SetData(row, 0, DirectCast(Geometry.UiDefaults.LabelTexts, Object())(idx))
                    For itm = 1 To RowCount
                        List1.SetData(row, itm, CostMatrix(idx, itm))
                    Next
                Next

                With FlexChart1
                    .BeginUpdate()
                    .Series.Clear()
                    ' Each group becomes one column series, with x running from 1 to RowCount and
                    ' y taken from data.
                    For itm = 1 To ColumnIndex
                        serie = New C1.Win.Chart.Series()
                        ReDim xValues(RowCount - 1)
                        ReDim yValues(RowCount - 1)
                        For idx = 1 To RowCount
                            xValues(idx - 1) = idx
                            yValues(idx - 1) = data(idx, itm)
                        Next
                        With serie
                            .ChartType = C1.Chart.ChartType.Column
                            SetSeriesData(serie, xValues, yValues)
                            .Name = GetResourceByIndex(48396) & itm.ToString()
                        End With
                        .Series.Add(serie)
                    Next
                    .Header.Content = Localization.SharedState.ChartTitle
                    .ContextMenuStrip = ContextMenuStrip2
                    .Margin = New Padding(50)
                    .Legend.Position = C1.Chart.Position.Right
                    With .AxisX
                        .Title = Localization.SharedState.ProgramCaption
                        .Format = GetResourceByIndex(2254)
                        .AxisLine = True
                        .MajorUnit = 1
                        .MajorGrid = True
                    End With
                    With .AxisY
                        .Title = Localization.SharedState.TimeAxisTitle
                        .Format = GetResourceByIndex(6572)
                        .AxisLine = True
                        .LabelAlignment = C1.Chart.AxisLabelAlignment.Center
                    End With
                    .EndUpdate()
                End With
            End If
        End Sub

        Private Sub OnNpBoxValidated(sender As Object, e As EventArgs) Handles NpBox.Validated
            ' EntryCount receives the value as entered, before the range check below.
            RowCount = CInt(NpBox.Text)
            Geometry.UiDefaults.EntryCount = RowCount
            ' Below 1, RowCount is not changed and the box is given 1. Above 30, both RowCount and
            ' the box are set to 30. Only a value in range reaches the Ergeb grid action, with
            ' RowCount + 1 as its argument.
            If RowCount < 1 Then
                ApplyIndexedValue(NpBox, 1, GetResourceByIndex(6828))
            ElseIf RowCount > 30 Then
                RowCount = 30
                ApplyIndexedItem(NpBox, 30, GetResourceByIndex(6828))
            Else
                ApplyGridAction(Ergeb, 0, RowCount + 1)
            End If
        End Sub

        Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelSaveMenuItem.Click
            ' SourceControl is the grid the context menu was opened on, so the same menu item
            ' serves every grid that shares ContextMenuStrip1.
            ApplyPairValue(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), GetResourceByIndex(2540))
        End Sub

        Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles PrintMenuItem.Click
            BindPairValue(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), GetResourceByIndex(2540))
        End Sub

        Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatClipboardMenuItem.Click
            Dim rows As Integer
            Dim cols As Integer

            ' The grid is told apart by its control name. If no name matches, rows and cols stay
            ' 0.
            If ContextMenuStrip1.SourceControl.Name = GetResourceByIndex(32502) Then
                rows = List1.Rows.Count
                cols = RowCount + 1
            ElseIf ContextMenuStrip1.SourceControl.Name = GetResourceByIndex(32454) Then
                rows = List2.Rows.Count
                cols = List2.Cols.Count
            ElseIf ContextMenuStrip1.SourceControl.Name = GetResourceByIndex(4756) Then
                rows = Ergeb.Rows.Count
                ' For Ergeb, the width depends on the caption of ActionButton: with the calculate
                ' caption only RowCount + 1 columns are used, otherwise the whole grid.
                If ActionButton.Text = GetResourceByIndex(5418) & Localization.SharedState.CalculateText Then
                    cols = RowCount + 1
                Else
                    cols = Ergeb.Cols.Count
                End If
            ElseIf ContextMenuStrip1.SourceControl.Name = GetResourceByIndex(1318) Then
                rows = Glsys.Rows.Count
                cols = Glsys.Cols.Count
            End If
            ApplyRangeValue(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rows, cols)
        End Sub

    End Class
End Namespace
