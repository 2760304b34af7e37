' Fills two FlexGrid tables on the form and opens the help for it. PopulateGrid sizes both grids
' from shared counters first. It then writes the supply grid's headers, row labels, three appended
' columns and body values, and blanks any leftover cells. The location grid gets the same
' treatment. All supply-grid writes sit between BeginGridUpdate and EndGridUpdate. The two help
' entry points build the same help path, but the HelpRequested handler uses it only when the
' helper reports ready; otherwise it falls back to topic navigation.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class MainForm4
    Inherits Form


    Private Sub PopulateGrid()
        Dim range As C1.Win.C1FlexGrid.CellRange

        ' Each grid gets four columns beyond TotalColumnCount and two rows beyond TotalRowCount.
        ' These hold column 0 for labels, the three appended columns at ItemCount+1 to
        ' ItemCount+3, and the row at _rowCount+1.
        SetColumnCount(GetGridColumns(GetSupplyGrid(Me)), TotalColumnCount + 4)
        SetRowCount(GetGridRows2(GetSupplyGrid(Me)), TotalRowCount + 2)
        SetColumnCount(GetGridColumns(GetLocationGrid(Me)), TotalColumnCount + 4)
        SetRowCount(GetGridRows2(GetLocationGrid(Me)), TotalRowCount + 2)
        ' The three appended columns follow the item columns directly; with ItemCount = 5 they
        ' land at columns 6, 7 and 8.
        HeaderColumn = ItemCount + 1
        LastColumn = ItemCount + 2
        DataStartColumn = ItemCount + 3
        KeyColumn = BaseOffset + 1
        ' Paired with EndGridUpdate at the end of the method, so every supply-grid write below,
        ' and the overload call, happens while updates are suspended.
        BeginGridUpdate(GetSupplyGrid(Me))
        ClearGrid(GetSupplyGrid(Me), ClearFlags.All)
        SetCellValue(GetSupplyGrid(Me), 0, 0, ResolveLocalizedText(32996))
        For _columnIndex3 = 1 To TotalColumnCount
            If _columnIndex3 <= _maxColumn Then
                ' When the column equals _columnCount and HasErrors is set, its header stays as
                ' cleared by ClearGrid. VB's And evaluates both operands here.
                If Not (_columnIndex3 = _columnCount And HasErrors) Then
                    SetCellValue(GetSupplyGrid(Me), 0, _columnIndex3, _columnLabels(_columnIndex3))
                End If
                ' Row _rowCount+1 carries one formatted ColumnIndices value per column; its row
                ' label is written later from SumRowText.
                SetCellValue(GetSupplyGrid(Me), _rowCount + 1, _columnIndex3, FormatValue(ColumnIndices(_columnIndex3), ResolveLocalizedText(2254)))
            Else
                SetGridText(GetSupplyGrid(Me), "")
            End If
        Next _columnIndex3
        SetCellValue(GetSupplyGrid(Me), 0, HeaderColumn, Localization.SharedState.HeaderColumnText)
        For _columnIndex2 = 1 To TotalRowCount
            If _columnIndex2 <= _rowCount Then
                ' -1 is VB's True, so in that mode the last labelled row takes a localized text
                ' instead of its _labels entry.
                If _columnIndex2 = _rowCount And _totalRowMode = -1 Then
                    SetCellValue(GetSupplyGrid(Me), _columnIndex2, 0, ResolveLocalizedText(268452))
                Else
                    SetCellValue(GetSupplyGrid(Me), _columnIndex2, 0, _labels(_columnIndex2))
                End If
                SetCellValue(GetSupplyGrid(Me), _columnIndex2, HeaderColumn, FormatValue(ColumnValues(_columnIndex2), ResolveLocalizedText(2254)))
            Else
                SetCellValue(GetSupplyGrid(Me), _columnIndex2, HeaderColumn, "")
            End If
            ' Runs once per labelled row, so the location grid is left with row _rowCount active,
            ' provided _rowCount does not exceed TotalRowCount.
            If _columnIndex2 <= _rowCount Then
                SetActiveColumn(GetLocationGrid(Me), 0)
                SetActiveColumn(GetSupplyGrid(Me), 0)
                SetActiveRow(GetLocationGrid(Me), _columnIndex2)
            End If
        Next _columnIndex2
        SetCellValue(GetSupplyGrid(Me), 0, LastColumn, Localization.SharedState.LastColumnText)
        For _columnIndex2 = 1 To TotalRowCount
            ' Only rows up to BaseOffset have ColumnWidths2 values; later rows are blanked in this
            ' column.
            If _columnIndex2 <= BaseOffset Then
                SetCellValue(GetSupplyGrid(Me), _columnIndex2, LastColumn, FormatValue(ColumnWidths2(_columnIndex2), ResolveLocalizedText(2254)))
            Else
                SetCellValue(GetSupplyGrid(Me), _columnIndex2, LastColumn, "")
            End If
        Next _columnIndex2
        SetCellValue(GetSupplyGrid(Me), 0, DataStartColumn, Localization.SharedState.DataStartColumnText)
        For _columnIndex2 = 1 To BaseOffset
            SetCellValue(GetSupplyGrid(Me), _columnIndex2, DataStartColumn, _flags(_columnIndex2))
        Next _columnIndex2
        SetCellValue(GetSupplyGrid(Me), _rowCount + 1, 0, Localization.SharedState.SumRowText)
        For _columnIndex2 = 1 To BaseOffset
            For _columnIndex3 = 1 To ItemCount
                SetCellValue(GetSupplyGrid(Me), _columnIndex2, _columnIndex3, FormatValue(_cellValues(_columnIndex2, _columnIndex3), ResolveLocalizedText(2254)))
            Next _columnIndex3
        Next _columnIndex2
        ' The upper bound comes from the grid's actual row count, so every row below the row at
        ' _rowCount+1 is cleared, whatever TotalRowCount was.
        For _columnIndex2 = _rowCount + 2 To GetRowCount(GetGridRows2(GetSupplyGrid(Me))) - 1
            For _columnIndex3 = 0 To TotalColumnCount
                SetCellValue(GetSupplyGrid(Me), _columnIndex2, _columnIndex3, "")
            Next _columnIndex3
        Next _columnIndex2
        For _columnIndex2 = 0 To TotalRowCount
            ' Starts at _maxColumn + 4, just past the three appended positions measured from
            ' _maxColumn.
            For _columnIndex3 = _maxColumn + 3 + 1 To TotalColumnCount
                SetCellValue(GetSupplyGrid(Me), _columnIndex2, _columnIndex3, "")
            Next _columnIndex3
        Next _columnIndex2
        For _columnIndex3 = 1 To TotalColumnCount
            SetCellValue(GetLocationGrid(Me), 0, 0, ResolveLocalizedText(268462))
            If _columnIndex3 <= ItemCount Then
                ' LabelTexts is shared between axes. Rows use entries 1 to BaseOffset, and column
                ' headers start after them; with BaseOffset = 3, column 1 shows entry 4.
                SetCellValue(GetLocationGrid(Me), 0, _columnIndex3, Geometry.UiDefaults.LabelTexts(BaseOffset + _columnIndex3))
            Else
                SetCellValue(GetLocationGrid(Me), 0, _columnIndex3, "")
            End If
        Next _columnIndex3
        For _columnIndex2 = 1 To TotalRowCount
            If _columnIndex2 <= BaseOffset Then
                If _columnIndex2 = BaseOffset And _totalRowMode = -1 Then
                    SetCellValue(GetLocationGrid(Me), _columnIndex2, 0, ResolveLocalizedText(268452))
                Else
                    SetCellValue(GetLocationGrid(Me), _columnIndex2, 0, Geometry.UiDefaults.LabelTexts(_columnIndex2))
                End If
            Else
                SetCellValue(GetLocationGrid(Me), _columnIndex2, 0, "")
            End If
        Next _columnIndex2
        ' Every body cell of the location grid gets the same localized text.
        For _columnIndex2 = 1 To BaseOffset
            For _columnIndex3 = 1 To _maxColumn
                SetCellValue(GetLocationGrid(Me), _columnIndex2, _columnIndex3, ResolveLocalizedText(33012))
            Next _columnIndex3
        Next _columnIndex2
        ' Places the cursor one row and one column past the block filled above.
        SetCellPosition(GetLocationGrid(Me), _rowCount + 1, _maxColumn + 1)
        ' Clearing starts at _rowCount+1 here, one row earlier than in the supply grid, because
        ' this grid has no row at _rowCount+1.
        For _columnIndex2 = _rowCount + 1 To GetRowCount(GetGridRows2(GetLocationGrid(Me))) - 1
            For _columnIndex3 = 0 To TotalColumnCount
                SetCellValue(GetLocationGrid(Me), _columnIndex2, _columnIndex3, "")
            Next _columnIndex3
        Next _columnIndex2
        For _columnIndex2 = 0 To TotalRowCount
            For _columnIndex3 = ItemCount + 1 To TotalColumnCount
                SetCellValue(GetLocationGrid(Me), _columnIndex2, _columnIndex3, "")
            Next _columnIndex3
        Next _columnIndex2
        ' Styles the body block of rows 1 to BaseOffset and columns 1 to ItemCount; StyleNew gives
        ' the range a style of its own.
        range = FindCellRange(GetSupplyGrid(Me), 1, 1, BaseOffset, ItemCount)
        SetCellBackColor(range.StyleNew, GetAliceBlueColor())
        SetCellForeColor(range.StyleNew, GetBlueColor())
        ' Calls the two-argument overload with no arguments while supply-grid updates are still
        ' suspended.
        PopulateGrid(Nothing, Nothing)
        EndGridUpdate(GetSupplyGrid(Me))
    End Sub

    ''' <summary>
    ''' Builds the help path by joining the helper's HelpFilePath with entry 11200 of ColorNames,
    ''' then shows context help for this form.
    ''' </summary>
    Public Sub HilfeAufrufen()
        Dim sHilfeString As String

        sHilfeString = DirectCast(ConcatStrings(Helpers.FlexGridHelpers.HelpFilePath, Helpers.FlexGridHelpers.ColorNames(11200)), String)
        Call ShowContextHelp(Me, sHilfeString)
    End Sub

    ''' <summary>
    ''' Responds to HelpRequested with the same path as HilfeAufrufen, but only when IsReady is set.
    ''' Otherwise it opens the ContentTopic by topic id with a localized text.
    ''' </summary>
    Private Sub HandleHelpRequest(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Dim sHilfeString As String

        If Helpers.FlexGridHelpers.IsReady Then
            sHilfeString = DirectCast(ConcatStrings(Helpers.FlexGridHelpers.HelpFilePath, Helpers.FlexGridHelpers.ColorNames(11200)), String)
            Call ShowContextHelp(Me, sHilfeString)
        Else
            Call ShowHelpNavigation(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, ResolveLocalizedText(268478))
        End If
    End Sub
End Class
End Namespace
