' Implements the sensitivity-analysis part of the form: chart export (save, clipboard, print), a
' menu toggle that switches the grid into row-editing mode, text-box handlers that write edited
' values into per-row arrays, a pass that solves every row and fills both grids, and a reset. The
' arrays InputValues, SecondInputs, Periods, SeriesFour, Outputs and Accumulators are indexed by
' grid row from 1 to LastRow, so index 0 is left unused. A grid click must set CurrentIndex2
' before the text-change handlers can write anything. FillResultsGrid carries CurrentRate from one
' row into the next.
Imports System.IO
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class FlowGG1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Running sum of each row's accValue. FillResultsGrid sets it to zero before its loop, and the
    ''' reset also sets it to zero.
    ''' </summary>
    Dim TotalValue As Single
    ''' <summary>
    ''' Index of the last filled row, which bounds every loop. After a reset it is 0, so the loops
    ''' in FillResultsGrid do nothing.
    ''' </summary>
    Dim LastRow As Integer
    ''' <summary>
    ''' Per-row value taken from the CVM box. Periods holds a value derived from it at the same
    ''' index.
    ''' </summary>
    Dim SecondInputs() As Double

    Public Sub FlexchartClipboard()
        ' The chart goes through a memory stream as a PNG at the default DPI, and any exception
        ' ends the copy with its message.
        Try
            'Open a stream for writing.
            Dim st As Stream = New MemoryStream()

            'Save the chart to the stream.
            SaveChartImage(GetFlexChart(Me), st, C1.Win.Chart.ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)

            ' Load stream.
            st.Position = 0
            ' The stream is rewound just above because saving leaves its position at the end, and
            ' loading from there would read no image data.
            CopyImageToClipboard(LoadImageFromStream(st))
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows page setup and then print setup on the same printer object. The print scale comes from
    ''' the first UiDefaults flag that is set, checked in the order fit, none, width, height. If no
    ''' flag is set, Scale keeps the zero value it was declared with.
    ''' </summary>
    Public Sub FlexchartDrucken()
        Dim Scale As C1.Chart.Printing.ChartPrinter.PrintScale

        Dim cp As New C1.Chart.Printing.ChartPrinter(CType(GetFlexChart(Me), Control), False)

        ShowChartPageSetup(cp)

        ShowChartPrintSetup(cp)

        If Geometry.UiDefaults.ScaleToFitFlag = True Then
            Scale = CType(1, C1.Chart.Printing.ChartPrinter.PrintScale)
        ElseIf Geometry.UiDefaults.ScaleNoneFlag = True Then
            Scale = CType(0, C1.Chart.Printing.ChartPrinter.PrintScale)
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag = True Then
            Scale = CType(3, C1.Chart.Printing.ChartPrinter.PrintScale)
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag = True Then
            Scale = CType(2, C1.Chart.Printing.ChartPrinter.PrintScale)
        End If

        PrintChartWithScale(cp, Scale)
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

    ''' <summary>
    ''' Checking the item enables both inputs for editing, but only once a row exists (CurrentIndex
    ''' &gt; 0). Unchecking leaves edit mode and points CurrentIndex2 at the row after the last one.
    ''' For example, LastRow = 3 gives 4, and both labels then show row 4.
    ''' </summary>
    Private Sub OnSensitivityClick(sender As Object, e As EventArgs) Handles SensitivitätsanalyseToolStripMenuItem.Click
        If IsMenuItemChecked(GetSensitivityMenuItem(Me)) Then
            If CurrentIndex > 0 Then
                IsActive = True
                SetControlEnabled(GetLambdaControl(Me), True)
                SetControlEnabled(GetCvFirstControl(Me), True)
                Return
            End If
        Else
            IsActive = False
            CurrentIndex2 = LastRow + 1
            SetControlEnabled(GetLambdaControl(Me), True)
            SetControlEnabled(GetCvFirstControl(Me), False)
            SetLabelText(GetBLabelControl(Me), ConcatThree(GetResourceObject(71684), FormatValue(CurrentIndex2, GetResourceObject(2254)), GetResourceObject(57464)))
            SetLabelText(GetCvLabel(Me), ConcatThree(GetResourceObject(71728), FormatValue(CurrentIndex2, GetResourceObject(2254)), GetResourceObject(57464)))
        End If
    End Sub

    ''' <summary>
    ''' Clears SeriesFour and every grid cell below the header. It then writes the row number and
    ''' both inputs for each row, and finally solves each row and writes its start rate, resulting
    ''' rate, accValue and outValue into columns 3 to 6.
    ''' </summary>
    Private Sub FillResultsGrid()
        Dim rateStart As Double
        Dim accValue As Double
        Dim outValue As Double
        Dim summary As String
        Dim k As Integer
        Dim range As CellRange

        ClearArrayRange(SeriesFour, 0, SeriesFour.Length)

        Try
            ' Only clears when data rows exist beyond the header. A failed clear is swallowed so
            ' that the fill still runs.
            If GetRowCount(GetRows(GetGrid1(Me))) > 1 Then
                range = GetCellRangeOf(GetGrid1(Me), 1, 1, GetRowCount(GetRows(GetGrid1(Me))) - 1, GetColumnCount(GetCols(GetGrid1(Me))) - 1)
                range.Clear(ClearFlags.Content)
            End If
        Catch ex As Exception
        End Try

        TotalValue = 0
        Accumulator = 0

        For k = 1 To LastRow
            SetCellValue(GetGrid1(Me), k, 0, k.ToString(CStr(GetResourceObject(2254))))
            SetCellValue(GetGrid1(Me), k, 1, InputValues(k).ToString(CStr(GetResourceObject(31726))))
            SetCellValue(GetGrid1(Me), k, 2, SecondInputs(k).ToString(CStr(GetResourceObject(31726))))
        Next k

        For k = 1 To LastRow
            Dim input As Double = InputValues(k)
            ' The factor is read from the lambda box on every row. It scales the input and is also
            ' passed to the solver.
            Dim factor As Double = GetHelperDouble(GetTextBoxText(GetLambdaControl(Me)))
            Dim period As Double = Periods(k)
            ' Row 1 starts from the CvFirst box. Later rows start from whatever CurrentRate holds
            ' after the previous row was solved, so the rows have to be solved in order.
            If k = 1 Then
                rateStart = GetHelperDouble(GetTextBoxText(GetCvFirstControl(Me)))
            Else
                rateStart = CurrentRate
            End If

            Helpers.FlexGridHelpers.SolveRecurrence(input * factor, period, rateStart, CurrentRate, outValue, accValue, factor)

            SeriesFour(k) = CurrentRate
            TotalValue += accValue
            Accumulator += outValue

            ' Grid2 is rebuilt on each pass with the running totals, so after the loop it shows
            ' sums over all rows. For example, accValue 2 then 3 leaves a total of 5.
            SetCount(GetRows(GetGrid2(Me)), 0)
            summary = CStr(ConcatStrings(GetResourceObject(72128), FormatValue(TotalValue, GetResourceObject(31726))))
            AddGridItem(GetGrid2(Me), ConcatStrings(summary, GetResourceObject(2424)))
            summary = CStr(ConcatStrings(GetResourceObject(72174), FormatValue(Accumulator, GetResourceObject(31726))))
            AddGridItem(GetGrid2(Me), summary)

            Outputs(k) = outValue
            Accumulators(k) = accValue

            SetCellValue(GetGrid1(Me), k, 3, rateStart.ToString(CStr(GetResourceObject(6982))))
            SetCellValue(GetGrid1(Me), k, 4, CurrentRate.ToString(CStr(GetResourceObject(6982))))
            SetCellValue(GetGrid1(Me), k, 5, accValue.ToString(CStr(GetResourceObject(31726))))
            SetCellValue(GetGrid1(Me), k, 6, outValue.ToString(CStr(GetResourceObject(31726))))
        Next k
    End Sub

    ''' <summary>
    ''' In edit mode, a click makes the clicked row the edit target and relabels both inputs with
    ''' that row number; any label error is ignored. Clicking column 1 moves focus to the BM box,
    ''' and any other column moves it to the CVM box.
    ''' </summary>
    Private Sub OnGridMouseClick(sender As Object, e As MouseEventArgs) Handles list1.MouseClick
        Dim column As Integer

        If IsActive Then
            SetControlEnabled(GetLambdaControl(Me), True)
            SetControlEnabled(GetCvFirstControl(Me), True)

            CurrentIndex2 = GetGridRow(GetGrid1(Me))
            column = GetGridColumn(GetGrid1(Me))

            Try
                SetLabelText(GetBLabelControl(Me), ConcatThree(GetResourceObject(71684), FormatValue(CurrentIndex2, GetResourceObject(2254)), GetResourceObject(57464)))
                SetLabelText(GetCvLabel(Me), ConcatThree(GetResourceObject(71728), FormatValue(CurrentIndex2, GetResourceObject(2254)), GetResourceObject(57464)))
            Catch ex As Exception
            End Try

            If column = 1 Then
                FocusControl(GetBmControl(Me))
                ProcessHelperItem(GetBmControl(Me))
            Else
                FocusControl(GetCvmControl(Me))
                ProcessHelperItem(GetCvmControl(Me))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Needs edit mode and a selected row. Because of the CurrentIndex2 &gt; 0 check, header row 0
    ''' is never written.
    ''' </summary>
    Private Sub OnInputValueChanged(sender As Object, e As EventArgs) Handles BM.TextChanged
        If IsActive Then
            If CurrentIndex2 > 0 Then
                InputValues(CurrentIndex2) = GetHelperDouble(GetTextBoxText(GetBmControl(Me)))
                SetCellValue(GetGrid1(Me), CurrentIndex2, 1, InputValues(CurrentIndex2).ToString(CStr(GetResourceObject(31726))))
            End If
        End If
    End Sub

    Private Sub OnCvmTextChanged(sender As Object, e As EventArgs) Handles CVM.TextChanged
        If IsActive Then
            If CurrentIndex2 > 0 Then
                SecondInputs(CurrentIndex2) = GetHelperDouble(GetTextBoxText(GetCvmControl(Me)))
                ' Periods receives RaiseToPower of the entered value with exponent 2, while
                ' SecondInputs keeps the value as typed.
                Periods(CurrentIndex2) = RaiseToPower(GetHelperDouble(GetTextBoxText(GetCvmControl(Me))), 2)
                SetCellValue(GetGrid1(Me), CurrentIndex2, 2, SecondInputs(CurrentIndex2).ToString(CStr(GetResourceObject(6982))))
            End If
        End If
    End Sub

    Private Sub OnResetClick(sender As Object, e As EventArgs) Handles NeuToolStripMenuItem.Click
        ResetToStartState()
    End Sub

    ''' <summary>
    ''' Returns the form to its start state: only the header row is kept, grid2 is emptied, edit
    ''' mode and the menu check are turned off, the text boxes are seeded with 0.08, 10, 1 and 0.1,
    ''' counters are zeroed, the per-row arrays are cleared and the chart series are removed.
    ''' </summary>
    Private Sub ResetToStartState()
        SetCount(GetRows(GetGrid1(Me)), 1)
        SetCount(GetRows(GetGrid2(Me)), 0)

        CurrentIndex = 0
        IsActive = False
        SetMenuItemChecked(GetSensitivityMenuItem(Me), False)

        SetControlEnabled(GetLambdaControl(Me), True)
        SetControlEnabled(GetCvFirstControl(Me), True)

        SetTextBoxText(GetLambdaControl(Me), FormatValue(0.08, GetResourceObject(5492)))
        SetTextBoxText(GetBmControl(Me), FormatValue(10.0, GetResourceObject(6572)))
        SetTextBoxText(GetCvFirstControl(Me), DoubleToText(1.0))
        SetTextBoxText(GetCvmControl(Me), FormatValue(0.1, GetResourceObject(5492)))

        TotalValue = 0
        Accumulator = 0
        CurrentIndex = 0
        LastRow = 0

        ' With no rows left, both labels point at row 1.
        SetLabelText(GetBLabelControl(Me), ConcatThree(GetResourceObject(71684), FormatValue(1, GetResourceObject(2254)), GetResourceObject(57464)))
        SetLabelText(GetCvLabel(Me), ConcatThree(GetResourceObject(71728), FormatValue(1, GetResourceObject(2254)), GetResourceObject(57464)))

        ClearArrayRange(InputValues, 0, InputValues.Length)
        ClearArrayRange(SecondInputs, 0, InputValues.Length)
        ClearArrayRange(Periods, 0, InputValues.Length)
        ClearArrayRange(SeriesFour, 0, InputValues.Length)
        ClearArrayRange(Accumulators, 0, InputValues.Length)
        ClearArrayRange(Outputs, 0, InputValues.Length)

        Dim chart As Object = GetFlexChart(Me)
        ' The series are cleared between BeginChartUpdate and EndChartUpdate so that the chart
        ' redraws once.
        BeginChartUpdate(chart)
        ClearSeries(CType(chart, C1.Win.Chart.FlexChart).Series)
        EndChartUpdate(chart)

        SetButtonText(GetFirstButton(Me), ConcatStrings(GetResourceObject(5418), Localization.SharedState.ButtonSuffix))
    End Sub

    Private Sub OnHelpClick(sender As Object, e As EventArgs)
        HilfeAufrufen()
    End Sub

    ''' <summary>
    ''' Casts and forwards the call; an object that is not IDisposable raises InvalidCastException.
    ''' </summary>
    Friend Shared Sub DisposeObject(a As Object)
        CType(a, IDisposable).Dispose()
    End Sub

    ''' <summary>
    ''' DirectCast requires the argument to be a FlowGG1 instance.
    ''' </summary>
    Friend Shared Sub DisposeForm(a As Object, b As Boolean)
        DirectCast(a, FlowGG1).Dispose(b)
    End Sub

    ''' <summary>
    ''' Returns a constant and reads no state.
    ''' </summary>
    Friend Shared Function AlwaysTrue() As Boolean
        Return True
    End Function

    Friend Shared Function AlwaysFalse() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Assigns form members through Object arguments. A wrong type fails at the cast, and the
    ''' member is then left unassigned.
    ''' </summary>
    Friend Shared Sub SetMenuStrip(a As Object, b As Object)
        CType(a, FlowGG1).MenuStrip1 = CType(b, MenuStrip)
    End Sub

    Friend Shared Sub SetNeuMenuItem(a As Object, b As Object)
        CType(a, FlowGG1).NeuToolStripMenuItem = CType(b, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetOptionsMenuItem(a As Object, b As Object)
        CType(a, FlowGG1).OptionenToolStripMenuItem = CType(b, ToolStripMenuItem)
    End Sub

End Class
End Namespace
