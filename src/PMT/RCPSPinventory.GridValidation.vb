' Validates cell edits in an input grid and, when an edit is accepted, stores the value in shared
' arrays and discards earlier results. The edited text is read late-bound from the sender and
' parsed as a float, which serves as a gate. It is then routed by column into the label, factor or
' start arrays. A rejected edit shows an error message, blanks the text and cancels the edit. An
' accepted edit zeroes the per-activity result arrays and rebuilds the result grid's labels and
' headers, then calls ResetArrays and bild3(0) before changing a button caption.
Imports System.Security
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class RCPSPinventory
    Inherits Form


    Private Sub OnValidateEdit(sender As Object, e As ValidateEditEventArgs)
        Dim index As Integer
        Dim column As Integer

        ' The top-left header cell is ignored.
        If GetValidateEditColumn(e) = 0 And GetValidateEditRow(e) = 0 Then
            Exit Sub
        End If
        ' Rows beyond _activityCount have no slot in the per-activity arrays, so they are rejected
        ' before any indexing.
        If GetValidateEditRow(e) > _activityCount Then
            Exit Sub
        End If

        ' A column 0 label is stored without numeric parsing and returns early, so earlier results
        ' stay intact.
        If GetValidateEditColumn(e) = 0 And GetValidateEditRow(e) <= _activityCount Then
            DirectCast(Geometry.UiDefaults.LabelTexts, Object())(GetValidateEditRow(e)) = ConvertToString2(LateGetMember(LateGetMember(sender, Nothing, GetResourceByIndex(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceByIndex(2510), New Object() {}, Nothing, Nothing, Nothing))
            Exit Sub
        End If

        ' An empty message clears any earlier error before the text is checked again.
        SetValidationError(GetErrorProvider(Me), CType(sender, Control), "")
        Try
            ' The parsed value is discarded. The call only needs to throw on non-numeric text,
            ' which sends control to the Catch block. For example, "abc" is rejected here even in
            ' column 2, where nothing is stored.
            ParseFloat(ConvertToString2(LateGetMember(LateGetMember(sender, Nothing, GetResourceByIndex(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceByIndex(2510), New Object() {}, Nothing, Nothing, Nothing)))

            index = GetValidateEditRow(e)
            column = GetValidateEditColumn(e)

            Select Case column
                Case 0
                    DirectCast(Geometry.UiDefaults.LabelTexts, Object())(index) = ConvertToString2(LateGetMember(LateGetMember(sender, Nothing, GetResourceByIndex(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceByIndex(2510), New Object() {}, Nothing, Nothing, Nothing))
                Case 1
                    DirectCast(Geometry.UiDefaults.Factors, Single())(index) = ReadFloat(ConvertToString2(LateGetMember(LateGetMember(sender, Nothing, GetResourceByIndex(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceByIndex(2510), New Object() {}, Nothing, Nothing, Nothing)))
                Case 3
                    ' A row between _resourceCount and _activityCount passes validation but stores
                    ' no start.
                    If GetValidateEditRow(e) <= _resourceCount Then
                        ActivityStarts(index) = CInt(RoundValue(ReadFloat(ConvertToString2(LateGetMember(LateGetMember(sender, Nothing, GetResourceByIndex(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceByIndex(2510), New Object() {}, Nothing, Nothing, Nothing)))))
                        _iterationCount = -1
                    End If
            End Select

            ResetGantt(GetFirstGantt(Me))
            RefreshGantt(GetFirstGantt(Me))
            SetControlVisible(GetFirstGantt(Me), False)

        Catch ex As Exception
            ' The error text is shown, the edited text is blanked and the edit is cancelled, so
            ' nothing below runs.
            SetValidationError(GetErrorProvider(Me), CType(sender, Control), ResourceKeys.CellText.InvalidValueText)
            LateSetMember(LateGetMember(sender, Nothing, GetResourceByIndex(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceByIndex(2510), New Object() {""}, Nothing, Nothing, False, True)
            SetValidateEditCancel(e, True)
            Exit Sub
        End Try

        ' Only styles are cleared, because cell contents are overwritten below.
        ClearGrid(GetResultGrid(Me), ClearFlags.Style)

        ' The arrays are used from index 1, which matches grid rows 1 to _activityCount, and row 0
        ' is left for the headers.
        For index = 1 To _activityCount
            _startTimes(index) = 0
            _finishTimes(index) = 0
            Averages(index) = 0
            Variances(index) = 0
            Residuals(index) = 0
            GetResultGrid(Me)
            SetGridCell(GetResultGrid(Me), index, 0, DirectCast(Geometry.UiDefaults.LabelTexts, Object())(index))
        Next

        GetResultGrid(Me)
        ' The same resource suffix is added to headers 1 to 5 but not to header 0.
        SetGridCell(GetResultGrid(Me), 0, 0, ResourceKeys.CellText.ResultHeader0)
        SetGridCell(GetResultGrid(Me), 0, 1, ConcatStrings(ResourceKeys.CellText.ResultHeader1, GetResourceByIndex(175842)))
        SetGridCell(GetResultGrid(Me), 0, 2, ConcatStrings(ResourceKeys.CellText.ResultHeader2, GetResourceByIndex(175842)))
        SetGridCell(GetResultGrid(Me), 0, 3, ConcatStrings(ResourceKeys.CellText.ResultHeader3, GetResourceByIndex(175842)))
        SetGridCell(GetResultGrid(Me), 0, 4, ConcatStrings(ResourceKeys.CellText.ResultHeader4, GetResourceByIndex(175842)))
        SetGridCell(GetResultGrid(Me), 0, 5, ConcatStrings(ResourceKeys.CellText.ResultHeader5, GetResourceByIndex(175842)))

        ResetArrays()
        bild3(0)
        SetButtonText(GetFirstButton(Me), ConcatStrings(GetResourceByIndex(5418), ResourceKeys.CellText.ButtonCaption))

    End Sub

End Class

End Namespace
