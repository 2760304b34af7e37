' Reschedules the Gantt chart after an operation is moved. CalculateSchedule takes the moved
' operation's row and pushes its start to satisfy its predecessor links. It then runs a forward
' pass over the later rows and writes start, finish and derived columns into the result grid.
' Finally it recolours rows whose start moved later. The start and finish arrays (_deviations,
' _values) are shared form state, read and updated here, and the copy taken at entry is the
' baseline for highlighting. Other handlers rescale chart fonts on resize and reset a one-column
' list grid before running model-building steps.
Namespace PMT
Partial Public Class GanttForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row index of the moved operation, later reused as the forward-pass loop counter, so
    ''' afterwards it holds the last row visited.
    ''' </summary>
    Dim irx1 As Integer

    ''' <summary>
    ''' Set True at the start of CalculateSchedule and back to False once the forward pass is done.
    ''' </summary>
    Dim restricted As Boolean

    Private Sub CalculateSchedule(ByVal N As Operation)
        Dim mtx As Integer
        Dim itx As Integer
        Dim tmp As Integer

        ' Snapshot of starts before rescheduling; the highlighting loop compares against it to
        ' find rows pushed later.
        CopyArray(_deviations, _earliestStartBackup, _deviations.Length)

        restricted = True

        If restricted Then

            mtx = CInt(ParseNumber(GetOperationKey(N)))

            irx1 = mtx

            ' A negative start is clamped to 0 before the links below are applied.
            If GetOperationStartDate(N) < 0 Then
                SetOperationStartDate(N, 0)
            End If

            ' Durations(row) serves as the row's predecessor count, PredecessorTable(row, k) as
            ' the k-th predecessor's row, and _gridValues(pred, row) as the lag. For example, a
            ' predecessor finish of 10, a lag of 2 and a current start of 5 give a start of 12.
            For itx = 1 To DirectCast(Global.Geometry.UiDefaults.Durations, Integer())(irx1)
                tmp = DirectCast(Global.Geometry.UiDefaults.PredecessorTable, Integer(,))(irx1, itx)

                If _values(tmp) + _gridValues(tmp, irx1) > GetOperationStartDate(N) Then
                    SetOperationStartDate(N, _values(tmp) + _gridValues(tmp, irx1))
                End If
            Next

            _deviations(irx1) = CSng(GetOperationStartDate(N))
            ' Finish is start plus the row's Factors entry, so a start of 12 and a Factors entry
            ' of 4 give 16.
            _values(irx1) = _deviations(irx1) + DirectCast(Global.Geometry.UiDefaults.Factors, Single())(irx1)

            _deviations(mtx) = CSng(ParseDouble2(GetOperationStartDate(N)))
            _values(mtx) = _deviations(mtx) + DirectCast(Global.Geometry.UiDefaults.Factors, Single())(mtx)

            ' Predecessors are read from _values before this pass reaches them, so this relies on
            ' each predecessor having a lower row number than its successor.
            For irx1 = mtx + 1 To RowCount

                ' Rows without predecessors are reset to start at 0.
                If DirectCast(Global.Geometry.UiDefaults.Durations, Integer())(irx1) = 0 Then
                    _deviations(irx1) = 0
                    _values(irx1) = _deviations(irx1) + DirectCast(Global.Geometry.UiDefaults.Factors, Single())(irx1)
                End If

                For itx = 1 To DirectCast(Global.Geometry.UiDefaults.Durations, Integer())(irx1)
                    tmp = DirectCast(Global.Geometry.UiDefaults.PredecessorTable, Integer(,))(irx1, itx)

                    ' The maximum starts from the row's existing start, so this pass can only move
                    ' a later row later, never earlier.
                    If _values(tmp) + _gridValues(tmp, irx1) > _deviations(irx1) Then
                        _deviations(irx1) = _values(tmp) + _gridValues(tmp, irx1)
                    End If
                Next

                _values(irx1) = _deviations(irx1) + DirectCast(Global.Geometry.UiDefaults.Factors, Single())(irx1)

            Next

            gantt()

        End If

        restricted = False

        For itx = 1 To RowCount

            SetCellValue(GetErgeb(Me), itx, 1, FormatValue(_deviations(itx), ""))

            SetCellValue(GetErgeb(Me), itx, 2, FormatValue(_values(itx), ""))

            SetCellValue(GetErgeb(Me), itx, 3, FormatValue(SumValues(itx), ""))

            SetCellValue(GetErgeb(Me), itx, 4, FormatValue(Weights(itx), ""))

            ' Column 5 is column 3 minus the new start.
            Scores(itx) = SumValues(itx) - _deviations(itx)
            SetCellValue(GetErgeb(Me), itx, 5, FormatValue(Scores(itx), ""))
        Next

        Try
            ' Only rows after the moved one are checked; each row pushed later gets a fresh
            ' default style, both fill colours set to the highlight colour, and unrestricted
            ' dragging.
            For tmp = mtx + 1 To RowCount
                If _deviations(tmp) > _earliestStartBackup(tmp) Then

                    _selectedOperation = CType(GetOperationAt(GetPomGanttChart(Me), tmp), Operation)
                    SetOperationStyle(_selectedOperation, New GanttProperties.OperationProperties(CType(GetOperationSettings(CType(GetPomGanttChart(Me), POMGantt).Defaults), GanttProperties.OperationProperties)))

                    CType(GetFillColors(GetOperationStyle(_selectedOperation)), Color())(0) = _highlightColor
                    CType(GetFillColors(GetOperationStyle(_selectedOperation)), Color())(1) = _highlightColor

                    SetAllowDragging(GetOperationStyle(_selectedOperation), POMGantt.DragTypes.UnRestricted)

                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

    Private Sub HandleOperationClick(ByVal N As Operation, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

    Private Sub UpdateScaleFactor(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tmp_oszilla As Double
        Dim tmp_oszillb As Double

        tmp_oszilla = GetControlHeight(GetPomGanttChart(Me))

        ' Skipped while no reference height is stored. Otherwise the ratio of new height to
        ' previous height scales the fonts (600 after 400 gives 1.5), and the new height becomes
        ' the next reference.
        If _scaleFactor2 > 0 Then
            tmp_oszillb = tmp_oszilla / _scaleFactor2

            Dim chart As Object = GetPomGanttChart(Me)
            AdjustFontSizes2(chart, tmp_oszillb)
            RefreshGantt(chart)

            _scaleFactor2 = tmp_oszilla
        End If
    End Sub

    Private Sub OnPythonModelClick(ByVal sender As Object, ByVal e As System.EventArgs)

        SetupGridColumns(CStr(ToStringValue(Global.Localization.SharedState.GridCaption)))

        ' An exception from either step is shown in a message box rather than propagating.
        Try
            Call SEZBestimmen()
            Call PythonModellerzeugen()

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub SetupGridColumns(ByVal a As String)

        Dim odgv1 As C1.Win.C1FlexGrid.C1FlexGrid

        Dim cellr As C1.Win.C1FlexGrid.CellRange

        odgv1 = CType(GetList2(Me), C1.Win.C1FlexGrid.C1FlexGrid)

        ' Clearing to zero rows and one column before the add leaves the caption as the only row.
        SetRowCount(GetRows(odgv1), 0)
        SetRowFixedCount(GetRows(odgv1), 0)
        SetColumnCount(GetColumns(odgv1), 1)
        SetColumnFixedCount(GetColumns(odgv1), 0)

        AddGridItem(GetList2(Me), a)

        ' The range covers every row and column present after the add, so the colours land on the
        ' caption row.
        cellr = GetGridCellRange(GetList2(Me), 0, GetRowCount(GetRows(odgv1)) - 1, 0, GetColumnCount(GetColumns(odgv1)) - 1)
        SetCellBackColor(cellr.StyleNew, Global.Helpers.FlexGridHelpers.AccentColor)
        SetCellForeColor(cellr.StyleNew, GetBlueColor())

        SetTextAlign(GetColumnAt(GetColumns(odgv1), 0), C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
        SetColumnWidth(GetColumnAt(GetColumns(odgv1), 0), CInt(GetClientSize(odgv1).Width / 1))

        ' Spill merging lets the text overflow into empty neighbouring cells.
        SetAllowMerging(odgv1, C1.Win.C1FlexGrid.AllowMergingEnum.Spill)

        odgv1 = Nothing
    End Sub

End Class
End Namespace
