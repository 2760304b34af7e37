' Validates cell edits on the system grid and pushes accepted values into the shared item data. An
' edit in column 0 renames an item and rewrites every predecessor cell that shows its label. An
' edit in column 1 stores a non-negative number as the item's factor, clears the per-row result
' arrays, relabels the result grid and refreshes the Gantt view. Rejected input clears the editor
' and cancels the edit.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class MainForm6
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Item rows run 1 to ItemCount, so edits below that row fall through both checks with no
    ''' action.
    ''' </summary>
    Private ItemCount As Integer

    Private Sub OnValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs)
        Dim row As Integer
        Dim col As Integer
        Dim value As Single

        If GetValidateEditColumn(e) = 0 And GetValidateEditRow(e) <= Me.ItemCount Then

            Geometry.UiDefaults.LabelTexts(GetValidateEditRow(e)) = ToStringValue(sender.Val.Trim)

            bild3(0)

            ' Predecessor labels start at grid column 2 because of col + 1, so Durations(3) = 2
            ' rewrites columns 2 and 3 of row 3.
            For row = 1 To Me.ItemCount
                For col = 1 To Geometry.UiDefaults.Durations(row)
                    SetGridCell(ReadSystemPanel(Me), row, col + 1, Geometry.UiDefaults.LabelTexts(GetLinkIndex(Geometry.UiDefaults.PredecessorTable, row, col)))
                Next
            Next
            Exit Sub
        End If

        If GetGridColumn(ReadSystemPanel(Me)) = 1 And GetGridRow(ReadSystemPanel(Me)) <= Me.ItemCount Then
            If IsNumericValue(GetControlText(GetGridEditor(ReadSystemPanel(Me)))) Then
                value = ParseFloat(GetControlText(GetGridEditor(ReadSystemPanel(Me))))

                ' Zero is accepted, but a negative value falls through to the error path below.
                If value >= 0 Then
                    Geometry.UiDefaults.Factors(GetGridRow(ReadSystemPanel(Me))) = value

                    ' Clearing all five arrays for every row keeps stale results from the old
                    ' factor out of the result grid.
                    For row = 1 To Me.ItemCount
                        Me.ColumnStarts(row) = 0
                        Me.BottomLeftValues(row) = 0
                        Me.LateStart(row) = 0
                        Me.BottomRightValues(row) = 0
                        Me.TotalFloat(row) = 0
                        ReadResultPanel(Me)
                        SetGridCell(ReadResultPanel(Me), row, 0, Geometry.UiDefaults.LabelTexts(row))
                    Next

                    ReadResultPanel(Me)
                    SetGridCell(ReadResultPanel(Me), 0, 0, Localization.SharedState.Header0Text)
                    SetGridCell(ReadResultPanel(Me), 0, 1, ConcatStrings(Localization.SharedState.Header1Text, LookupString(175842)))
                    SetGridCell(ReadResultPanel(Me), 0, 2, ConcatStrings(Localization.SharedState.Header2Text, LookupString(175842)))
                    SetGridCell(ReadResultPanel(Me), 0, 3, ConcatStrings(Localization.SharedState.Header3Text, LookupString(175842)))
                    SetGridCell(ReadResultPanel(Me), 0, 4, ConcatStrings(Localization.SharedState.Header4Text, LookupString(175842)))
                    SetGridCell(ReadResultPanel(Me), 0, 5, ConcatStrings(Localization.SharedState.Header5Text, LookupString(175842)))

                    bild3(0)
                    ResetGantt(ReadGanttView(Me))
                    RefreshGantt(ReadGanttView(Me))
                    Exit Sub
                End If
            End If

            ' Reached for non-numeric or negative input.
            ShowMessageBox(Localization.SharedState.InvalidValueMessage, MsgBoxStyle.Critical, GetFormTitle(Me))
            SetControlText(GetGridEditor(ReadSystemPanel(Me)), "")
            SetValidateEditCancel(e, True)
        End If
    End Sub

End Class

End Namespace
