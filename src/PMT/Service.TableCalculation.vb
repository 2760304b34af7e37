' Builds a three-column table in the item list grid and fills the parallel buffers _meanBuffer and
' _deviationBuffer with the points of one of four views, picked by whichever of four menu items is
' checked first. Each view reads the step, start, mu and sigma boxes and moves a value forward by
' the step once per row. The other columns come from that value divided by sigma or, in one view,
' from a probability. _pointCount ends as the view's row limit, lowered where a view stops early.
' Bild and AutoSizeColumns then run, and all grid changes sit between BeginGridUpdate and
' EndGridUpdate.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class Service
        Inherits System.Windows.Forms.Form

        Private Sub CalculateTable()
            Dim idx As Integer
            Dim zValue As Double, pValue As Double, xValue As Double
            Dim clearLimit As Integer, stepLimit As Integer, rowLimit As Integer, endLimit As Integer
            Dim grid As C1FlexGrid

            ' BeginGridUpdate is paired with EndGridUpdate in the Finally block, so the update is
            ' closed even when a box holds text that CSng cannot parse.
            BeginGridUpdate(GetItemList(Me))
            Try
            ' Despite its name, _startValue holds the step box value and is the increment every
            ' view adds per row. CSng throws on non-numeric text, and EndGridUpdate still runs
            ' when it does.
            _startValue = CSng(GetTextBoxText(GetStepValue(Me)))
            ' 1000 is the row limit for every view except the second, which sets 500 itself; the
            ' third and fourth views copy this value as their loop bound.
            _pointCount = 1000
            clearLimit = _pointCount
            ' Clearing indices 1 to 1000 makes any entry a view does not write, such as those past
            ' an early stop, read as 0 instead of a value from an earlier run; this method never
            ' touches index 0.
            For idx = 1 To clearLimit
                _meanBuffer(idx) = 0
                _deviationBuffer(idx) = 0
            Next

            ' The views form an ElseIf chain, so only the first checked item counts; with none
            ' checked, no rows are added and only the column layout below runs.
            If IsMenuItemChecked(GetFehlmengenwahrscheinlichkeitMenuItem(Me)) Then
                _mean = CSng(GetTextBoxText(GetMuTextBox(Me)))
                _standardDeviation = CSng(GetTextBoxText(GetSigmaTextBox(Me)))
                SetChartTitleContent(GetFlexChartHeader(GetFlexChart1(Me)), Localization.SharedState.FehlmengenTitle)
                SetGridCell(GetItemList(Me), 0, 0, Localization.SharedState.QuantityLabel)
                SetGridCell(GetItemList(Me), 0, 2, Localization.SharedState.ProbabilityLabel)
                SetGridCell(GetItemList(Me), 0, 1, Localization.SharedState.StandardizedLabel)
                ' Start minus step, because the loop adds the step before each row. With start 10
                ' and step 5 this gives 5, so the rows read 10, 15, 20. An empty or non-numeric start
                ' box reads as 0, here and in the other views.
                _stepSize = If(IsNumeric(GetTextBoxText(GetStartValue(Me))), CDbl(GetTextBoxText(GetStartValue(Me))), 0) - _startValue
                stepLimit = _pointCount
                For idx = 1 To stepLimit
                    _stepSize += _startValue
                    ' The standardized value is the quantity divided by sigma, so with sigma 10 a
                    ' quantity of 25 gives 2.5.
                    zValue = _stepSize / _standardDeviation
                    Try
                        pValue = NormalCumulative(zValue)
                        _meanBuffer(idx) = CSng(_stepSize)
                        _deviationBuffer(idx) = CSng(pValue)
                    Catch ex As Exception
                        ' A throw ends the loop before AddGridItem, so the failing row is neither
                        ' shown nor stored, and _pointCount keeps 1000.
                        Exit For
                    End Try
                    AddGridItem(GetItemList(Me), Format(_stepSize, LoadStringResource(6982)) & LoadStringResource(5522) & Format(zValue, LoadStringResource(6982)) & LoadStringResource(5522) & Format(pValue, LoadStringResource(6982)))
                    ' The check comes after the row is added, so the row whose stored Single first
                    ' falls to 0.00011 or below is the last one shown and its index becomes
                    ' _pointCount; a drop at row 40 leaves 40 points.
                    If _deviationBuffer(idx) <= 0.00011 Then
                        _pointCount = idx
                        Exit For
                    End If
                Next
                SetAxisTitle(GetAxisX(GetFlexChart1(Me)), Localization.SharedState.QuantityLabel)
                SetAxisTitle(GetAxisY(GetFlexChart1(Me)), Localization.SharedState.ProbabilityLabel)

            ElseIf IsMenuItemChecked(GetVFFehlmengenMenuItem(Me)) Then
                _mean = CSng(GetTextBoxText(GetMuTextBox(Me)))
                _standardDeviation = CSng(GetTextBoxText(GetSigmaTextBox(Me)))
                SetChartTitleContent(GetFlexChartHeader(GetFlexChart1(Me)), Localization.SharedState.VFFehlmengenTitle)
                SetGridCell(GetItemList(Me), 0, 0, Localization.SharedState.ProbabilityLabel)
                SetGridCell(GetItemList(Me), 0, 1, Localization.SharedState.QuantityLabel)
                SetGridCell(GetItemList(Me), 0, 2, Localization.SharedState.StandardizedLabel)
                ' With step 0.05, a start of 0.5 becomes 0.45, so the first row reads 0.5; a start
                ' of 1 or more becomes 0.75, giving 0.8; a start at or below the step becomes 0,
                ' giving a first row equal to the step.
                pValue = If(IsNumeric(GetTextBoxText(GetStartValue(Me))), CDbl(GetTextBoxText(GetStartValue(Me))), 0)
                If pValue >= 1 Then
                    pValue = 0.75
                ElseIf pValue > _startValue Then
                    pValue -= _startValue
                Else
                    pValue = 0
                End If
                ' This view is capped at 500 rows, so _pointCount starts at 500.
                _pointCount = 500
                For idx = 1 To 500
                    Try
                        pValue += _startValue
                        ' On reaching 1, the entry at idx is set to 1 and -3 and _pointCount
                        ' becomes idx minus 3; reaching 1 at idx 21 gives 18 points. If 1 is never
                        ' reached, _pointCount stays 500.
                        If pValue >= 1 Then
                            pValue = 1
                            _meanBuffer(idx) = 1
                            _deviationBuffer(idx) = -3
                            _pointCount = idx - 3
                            Exit For
                        End If
                        ' Probabilities above 0.9999 but below 1 add no row and leave that buffer
                        ' entry at the cleared 0. The quantity is zValue, as it stands after
                        ' ComputeNormalQuantile, times sigma.
                        If pValue <= 0.9999 Then
                            Helpers.FlexGridHelpers.ComputeNormalQuantile(2, zValue, pValue)
                            _meanBuffer(idx) = CSng(pValue)
                            _deviationBuffer(idx) = CSng(zValue * _standardDeviation)
                            AddGridItem(GetItemList(Me), Format(pValue, LoadStringResource(6982)) & LoadStringResource(5522) & Format(zValue * _standardDeviation, LoadStringResource(6982)) & LoadStringResource(5522) & Format(zValue, LoadStringResource(6982)))
                        End If
                    Catch ex As Exception
                        Exit For
                    End Try
                Next
                SetAxisTitle(GetAxisX(GetFlexChart1(Me)), Localization.SharedState.ProbabilityLabel)
                SetAxisTitle(GetAxisY(GetFlexChart1(Me)), Localization.SharedState.QuantityLabel)

            ElseIf IsMenuItemChecked(GetVFErwartungswertMenuItem(Me)) Then
                _mean = CSng(GetTextBoxText(GetMuTextBox(Me)))
                _standardDeviation = CSng(GetTextBoxText(GetSigmaTextBox(Me)))
                SetChartTitleContent(GetFlexChartHeader(GetFlexChart1(Me)), Localization.SharedState.VFErwartungswertTitle)
                SetGridCell(GetItemList(Me), 0, 0, LoadStringResource(42502) & Localization.SharedState.ExpectedValueLabel & LoadStringResource(59340))
                SetGridCell(GetItemList(Me), 0, 1, Localization.SharedState.QuantityLabel)
                SetGridCell(GetItemList(Me), 0, 2, Localization.SharedState.StandardizedLabel)
                ' Unlike the first and fourth views, this one clamps: a start at or below the step
                ' gives x of 0, so the first row equals the step, and otherwise the first row
                ' equals the start.
                If If(IsNumeric(GetTextBoxText(GetStartValue(Me))), CDbl(GetTextBoxText(GetStartValue(Me))), 0) > _startValue Then
                    xValue = If(IsNumeric(GetTextBoxText(GetStartValue(Me))), CDbl(GetTextBoxText(GetStartValue(Me))), 0) - _startValue
                Else
                    xValue = 0
                End If
                rowLimit = _pointCount
                For idx = 1 To rowLimit
                    Try
                        xValue += _startValue
                        ' SFKT is used only while x over sigma is below 4; from 4 on, z is minus x
                        ' over sigma, so with sigma 10 and x 45, z is -4.5 and the quantity column
                        ' shows -45.
                        If xValue / _standardDeviation < 4 Then
                            zValue = SFKT(xValue / _standardDeviation)
                        Else
                            zValue = -xValue / _standardDeviation
                        End If
                        _meanBuffer(idx) = CSng(xValue)
                        _deviationBuffer(idx) = CSng(zValue * _standardDeviation)
                        AddGridItem(GetItemList(Me), Format(xValue, LoadStringResource(6982)) & LoadStringResource(5522) & Format(zValue * _standardDeviation, LoadStringResource(6982)) & LoadStringResource(5522) & Format(zValue, LoadStringResource(6982)))
                    Catch ex As Exception
                        ' This view has no early stop, so _pointCount stays 1000 even when an
                        ' exception ends the loop sooner.
                        Exit For
                    End Try
                Next
                SetAxisTitle(GetAxisX(GetFlexChart1(Me)), LoadStringResource(42502) & Localization.SharedState.ExpectedValueLabel & LoadStringResource(59340))
                SetAxisTitle(GetAxisY(GetFlexChart1(Me)), Localization.SharedState.QuantityLabel)

            ElseIf IsMenuItemChecked(GetErwartungswertMenuItem(Me)) Then
                _mean = CSng(GetTextBoxText(GetMuTextBox(Me)))
                _standardDeviation = CSng(GetTextBoxText(GetSigmaTextBox(Me)))
                SetChartTitleContent(GetFlexChartHeader(GetFlexChart1(Me)), Localization.SharedState.ErwartungswertTitle)
                SetGridCell(GetItemList(Me), 0, 0, Localization.SharedState.QuantityLabel)
                SetGridCell(GetItemList(Me), 0, 1, Localization.SharedState.StandardizedLabel)
                SetGridCell(GetItemList(Me), 0, 2, LoadStringResource(42502) & Localization.SharedState.ExpectedValueLabel & LoadStringResource(59340))
                ' There is no clamp here, so the first row always equals the start value, even
                ' when the start is below the step or negative.
                _stepSize = If(IsNumeric(GetTextBoxText(GetStartValue(Me))), CDbl(GetTextBoxText(GetStartValue(Me))), 0)
                _stepSize -= _startValue
                endLimit = _pointCount
                For idx = 1 To endLimit
                    Try
                        _stepSize += _startValue
                        zValue = _stepSize / _standardDeviation
                        ' The loss is cast to Single before the multiply, so with sigma 10 a loss
                        ' of 0.4 gives 4 at single precision.
                        pValue = CSng(StandardNormalLoss(zValue)) * _standardDeviation
                        _meanBuffer(idx) = CSng(_stepSize)
                        _deviationBuffer(idx) = CSng(pValue)
                        AddGridItem(GetItemList(Me), Format(_stepSize, LoadStringResource(6982)) & LoadStringResource(5522) & Format(zValue, LoadStringResource(6982)) & LoadStringResource(5522) & Format(pValue, LoadStringResource(6982)))
                        ' The threshold is 0.0001, a little lower than the first view's 0.00011;
                        ' the stopping row is still shown and its index becomes the point count.
                        If _deviationBuffer(idx) <= 0.0001 Then
                            _pointCount = idx
                            Exit For
                        End If
                    Catch ex As Exception
                        Exit For
                    End Try
                Next
                SetAxisTitle(GetAxisX(GetFlexChart1(Me)), Localization.SharedState.QuantityLabel)
                SetAxisTitle(GetAxisY(GetFlexChart1(Me)), LoadStringResource(42502) & Localization.SharedState.ExpectedValueLabel & LoadStringResource(59340))
            End If

            grid = CType(GetItemList(Me), C1FlexGrid)
            ' Columns 0 and 1 each get half of the grid's client width, and column 2 is not sized
            ' here; AutoSizeColumns runs afterwards.
            SetColumnWidth(GetColumnAt(GetGridCols(grid), 0), CInt(GetControlClientSize(grid).Width / 2))
            SetColumnWidth(GetColumnAt(GetGridCols(grid), 1), CInt(GetControlClientSize(grid).Width / 2))
            ' Centering is set for both the data cells and the fixed header cells of the first two
            ' columns.
            SetRowColTextAlign(GetColumnAt(GetGridCols(grid), 0), TextAlignEnum.CenterCenter)
            SetRowColTextAlign(GetColumnAt(GetGridCols(grid), 1), TextAlignEnum.CenterCenter)
            SetRowColTextAlignFixed(GetColumnAt(GetGridCols(grid), 0), TextAlignEnum.CenterCenter)
            SetRowColTextAlignFixed(GetColumnAt(GetGridCols(grid), 1), TextAlignEnum.CenterCenter)
            grid = Nothing
            ' Bild is called only after this run's buffer entries and _pointCount are all set.
            Bild()
            AutoSizeColumns(Nothing, Nothing)
            Finally
                ' This runs on every exit path, including a non-numeric step, mu or sigma box.
                EndGridUpdate(GetItemList(Me))
            End Try
        End Sub

    End Class
End Namespace
