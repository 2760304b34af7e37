' Validates edits made in a FlexGrid and copies accepted values into the form's per-row arrays,
' then redraws the Gantt chart and rebuilds the results grid. The edited text is read through
' late-bound member lookups whose member names come from resource strings. Column 0 edits are
' stored as label text with no numeric check. Other columns must parse as a number: on failure the
' editor shows an error, its text is cleared and the edit is cancelled. After an accepted edit,
' the results grid is cleared and refilled with labels and headers.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class GanttForm
    Inherits System.Windows.Forms.Form

    Private Sub OnValidateEdit(sender As Object, e As ValidateEditEventArgs)
        Dim row As Integer
        Dim col As Integer
        Dim idx As Integer
        Dim range As CellRange

        ' The top-left header cell is never edited, and rows past RowCount have no backing array
        ' slots.
        If GetValidateEditCol(e) = 0 And GetValidateEditRow(e) = 0 Then
            Exit Sub
        End If
        If GetValidateEditRow(e) > RowCount Then
            Exit Sub
        End If
        ' Labels skip the numeric parse below, so any text is accepted for column 0.
        If GetValidateEditCol(e) = 0 And GetValidateEditRow(e) <= RowCount Then
            Geometry.UiDefaults.LabelTexts(GetValidateEditRow(e)) = ToStringValue(LateGetMember(LateGetMember(sender, Nothing, GetResourceObject(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceObject(2510), New Object() {}, Nothing, Nothing, Nothing))
            Exit Sub
        End If

        ' Clears any error left on the editor by an earlier failed edit before validating again.
        SetControlError(GetErrorProvider(Me), sender, "")
        Try
            ' The parsed value is discarded; parsing only makes non-numeric input throw into the
            ' Catch block.
            ParseFloat(ToStringValue(LateGetMember(LateGetMember(sender, Nothing, GetResourceObject(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceObject(2510), New Object() {}, Nothing, Nothing, Nothing)))
            row = GetValidateEditRow(e)
            col = GetValidateEditCol(e)
            Select Case col
                Case 0
                    Geometry.UiDefaults.LabelTexts(row) = ToStringValue(LateGetMember(LateGetMember(sender, Nothing, GetResourceObject(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceObject(2510), New Object() {}, Nothing, Nothing, Nothing))
                Case 1
                    Geometry.UiDefaults.Factors(row) = ReadSingle(ToStringValue(LateGetMember(LateGetMember(sender, Nothing, GetResourceObject(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceObject(2510), New Object() {}, Nothing, Nothing, Nothing)))
                Case 2
                    ' The level is parsed as a float and then converted with CInt, so an entry
                    ' such as 2.6 becomes 3.
                    Levels(row) = CInt(ReadSingle(ToStringValue(LateGetMember(LateGetMember(sender, Nothing, GetResourceObject(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceObject(2510), New Object() {}, Nothing, Nothing, Nothing))))
                    range = GetGridCellRange(GetGlsys(Me), row, 2, row, 2)
                    SetCellBackColor(range.StyleNew, Helpers.FlexGridHelpers.Palette(Levels(row)))
                    _fontSize = -1
                    ' Raising a level above the current activity count adds the missing
                    ' activities. For example, with _activityCount 3 and a new level of 5, rows 4
                    ' and 5 each get their index and palette colour in column 4, the value 1 in
                    ' column 5, and a FillRatios of 1. _activityCount then becomes 5.
                    If Levels(row) > _activityCount Then
                        For idx = _activityCount + 1 To Levels(row)
                            SetCellValue(GetGlsys(Me), idx, 4, idx.ToString())
                            range = GetGridCellRange(GetGlsys(Me), idx, 4, idx, 4)
                            SetCellBackColor(range.StyleNew, Helpers.FlexGridHelpers.Palette(idx))
                            SetCellValue(GetGlsys(Me), idx, 5, IntToString(1))
                            FillRatios(idx) = 1
                        Next
                        _activityCount = Levels(row)
                    End If
                Case 3
                    RawValues(row) = ReadSingle(ToStringValue(LateGetMember(LateGetMember(sender, Nothing, GetResourceObject(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceObject(2510), New Object() {}, Nothing, Nothing, Nothing)))
                    _fontSize = -1
                Case 5
                    ' Fill ratios are stored only for rows that are existing activities.
                    If GetValidateEditRow(e) <= _activityCount Then
                        FillRatios(row) = ReadSingle(ToStringValue(LateGetMember(LateGetMember(sender, Nothing, GetResourceObject(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceObject(2510), New Object() {}, Nothing, Nothing, Nothing)))
                        _fontSize = -1
                    End If
            End Select
            ResetGantt(GetPomGanttChart(Me))
            RefreshGantt(GetPomGanttChart(Me))
            SetControlVisible(GetPomGanttChart(Me), False)
        Catch ex As Exception
            SetControlError(GetErrorProvider(Me), sender, Localization.SharedState.InvalidValueText)
            ' Empties the editor's text through the same late-bound path, and cancelling the edit
            ' keeps the bad value out of the grid. Exit Sub skips the results rebuild.
            LateSetMember(LateGetMember(sender, Nothing, GetResourceObject(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceObject(2510), New Object() {""}, Nothing, Nothing, False, True)
            SetValidateEditCancel(e, True)
            Exit Sub
        End Try

        ' Only accepted edits reach this point. Every per-row accumulator is zeroed, and each
        ' label is copied back into column 0 of the results grid.
        ClearGrid(GetErgeb(Me), ClearFlags.Content)
        For row = 1 To RowCount
            _deviations(row) = 0
            _values(row) = 0
            SumValues(row) = 0
            Weights(row) = 0
            Scores(row) = 0
            GetErgeb(Me)
            SetCellValue(GetErgeb(Me), row, 0, Geometry.UiDefaults.LabelTexts(row))
        Next
        GetErgeb(Me)
        SetCellValue(GetErgeb(Me), 0, 0, Localization.SharedState.Header0Text)
        ' Headers 1 to 5 each get the same resource suffix appended.
        SetCellValue(GetErgeb(Me), 0, 1, ConcatStrings(Localization.SharedState.Header1Text, GetResourceObject(175842)))
        SetCellValue(GetErgeb(Me), 0, 2, ConcatStrings(Localization.SharedState.Header2Text, GetResourceObject(175842)))
        SetCellValue(GetErgeb(Me), 0, 3, ConcatStrings(Localization.SharedState.Header3Text, GetResourceObject(175842)))
        SetCellValue(GetErgeb(Me), 0, 4, ConcatStrings(Localization.SharedState.Header4Text, GetResourceObject(175842)))
        SetCellValue(GetErgeb(Me), 0, 5, ConcatStrings(Localization.SharedState.Header5Text, GetResourceObject(175842)))
        ResetResultValues()
        bild3(0)
        SetButtonBaseText(GetButton1(Me), ConcatStrings(GetResourceObject(5418), Localization.SharedState.ButtonCaption))
    End Sub
End Class
End Namespace
