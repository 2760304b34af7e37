' Fills two FlexGrid tables on the form: a system grid with headers plus per-row labels, factors,
' colors, secondary labels, resource numbers and start values, and a result grid that gets only
' headers and row labels. Each grid is cleared of content, its columns are sized and centered, and
' then cells are written. Row 0 holds headers, and data rows start at 1. Rows up to _activityCount
' carry activity data, while columns 4 and 5 use rows up to _resourceCount, so both counts must
' fit the grids' row counts and the indexed arrays.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class RCPSPinventory
    Inherits System.Windows.Forms.Form


    Private Sub FillGridContent()

        Dim index As Integer
        Dim systemGrid As C1FlexGrid
        Dim resultGrid As C1FlexGrid
        Dim colorRange As CellRange
        Dim resourceRange As CellRange

        ' Only content is cleared, so cell styles from an earlier fill stay until they are
        ' overwritten below.
        ClearGrid(GetSystemGrid(Me), ClearFlags.Content)
        systemGrid = CType(GetSystemGrid(Me), C1FlexGrid)

        For index = 0 To GetColumnCount(GetGridColumns(systemGrid)) - 1
            SetTextAlign(GetGridColumnAt(GetGridColumns(systemGrid), index), TextAlignEnum.CenterCenter)
            SetTextAlignFixed(GetGridColumnAt(GetGridColumns(systemGrid), index), TextAlignEnum.CenterCenter)
            ' Each column gets an equal share of the client width, rounded; for example, 600 px
            ' across 6 columns gives 100 px each.
            SetColumnWidth(GetGridColumnAt(GetGridColumns(systemGrid), index), CInt(RoundValue(GetControlClientSize(systemGrid).Width / GetColumnCount(GetGridColumns(systemGrid)))))
        Next
        systemGrid = Nothing

        SetGridCell(GetSystemGrid(Me), 0, 0, Localization.SharedState.LabelHeader)
        ' Each header is a shared caption joined to a resource string looked up by index.
        SetGridCell(GetSystemGrid(Me), 0, 1, ConcatStrings(Localization.SharedState.FactorHeader, GetResourceByIndex(54544)))
        SetGridCell(GetSystemGrid(Me), 0, 2, ConcatStrings(Localization.SharedState.ColorHeader, GetResourceByIndex(180750)))
        SetGridCell(GetSystemGrid(Me), 0, 3, ConcatStrings(Localization.SharedState.SecondaryHeader, GetResourceByIndex(180764)))
        SetGridCell(GetSystemGrid(Me), 0, 4, ConcatStrings(Localization.SharedState.ResourceHeader, GetResourceByIndex(180782)))
        SetGridCell(GetSystemGrid(Me), 0, 5, ConcatStrings(Localization.SharedState.StartHeader, GetResourceByIndex(180782)))

        For index = 1 To _activityCount
            ' The source arrays are read with the row number, so element 0 is skipped, and each
            ' array must reach index _activityCount.
            SetGridCell(GetSystemGrid(Me), index, 0, CType(Geometry.UiDefaults.LabelTexts, Object())(index))
            SetGridCell(GetSystemGrid(Me), index, 1, FormatValue(CType(Geometry.UiDefaults.Factors, Single())(index), ""))
        Next

        ClearGrid(GetResultGrid(Me), ClearFlags.Content)
        SetGridCell(GetResultGrid(Me), 0, 0, Localization.SharedState.LabelHeader)
        SetGridCell(GetResultGrid(Me), 0, 1, ConcatStrings(Localization.SharedState.ResultHeader1, GetResourceByIndex(175842)))
        SetGridCell(GetResultGrid(Me), 0, 2, ConcatStrings(Localization.SharedState.ResultHeader2, GetResourceByIndex(175842)))
        SetGridCell(GetResultGrid(Me), 0, 3, ConcatStrings(Localization.SharedState.ResultHeader3, GetResourceByIndex(175842)))
        SetGridCell(GetResultGrid(Me), 0, 4, ConcatStrings(Localization.SharedState.ResultHeader4, GetResourceByIndex(175842)))
        SetGridCell(GetResultGrid(Me), 0, 5, ConcatStrings(Localization.SharedState.ResultHeader5, GetResourceByIndex(175842)))

        For index = 1 To _activityCount
            SetGridCell(GetResultGrid(Me), index, 0, CType(Geometry.UiDefaults.LabelTexts, Object())(index))
        Next

        resultGrid = CType(GetResultGrid(Me), C1FlexGrid)
        ' Column 0 takes a sixth of the width, and columns 1 to 5 copy the column before, so all
        ' six end up equal; for example, 480 px gives 80 px each.
        SetColumnWidth(GetGridColumnAt(GetGridColumns(resultGrid), 0), CInt(RoundValue(GetControlClientSize(resultGrid).Width / 6)))
        SetTextAlign(GetGridColumnAt(GetGridColumns(resultGrid), 0), TextAlignEnum.CenterCenter)
        SetTextAlignFixed(GetGridColumnAt(GetGridColumns(resultGrid), 0), TextAlignEnum.CenterCenter)

        For index = 1 To 5
            SetColumnWidth(GetGridColumnAt(GetGridColumns(resultGrid), index), GetColumnWidth(GetGridColumnAt(GetGridColumns(resultGrid), index - 1)))
            SetTextAlign(GetGridColumnAt(GetGridColumns(resultGrid), index), TextAlignEnum.CenterCenter)
            SetTextAlignFixed(GetGridColumnAt(GetGridColumns(resultGrid), index), TextAlignEnum.CenterCenter)
        Next
        resultGrid = Nothing

        For index = 1 To _activityCount
            ' The same ColorIndexes value is shown as text and used to pick the palette entry, so
            ' the number and the background agree; each value must be a valid Palette index.
            SetGridCell(GetSystemGrid(Me), index, 2, ConvertToString(ColorIndexes(index)))
            ' StyleNew gives this one-cell range its own style, so the back color does not spread
            ' to other cells.
            colorRange = GetCellRangeAt(GetSystemGrid(Me), index, 2, index, 2)
            SetCellBackColor(colorRange.StyleNew, CType(Helpers.FlexGridHelpers.Palette, Color())(ColorIndexes(index)))
        Next

        For index = 1 To _activityCount
            SetGridCell(GetSystemGrid(Me), index, 3, SecondaryLabels(index).ToString())
        Next

        For index = 1 To _resourceCount
            SetGridCell(GetSystemGrid(Me), index, 4, index.ToString())
            resourceRange = GetCellRangeAt(GetSystemGrid(Me), index, 4, index, 4)
            ' Resource n is tinted with Palette(n), so the palette must reach index
            ' _resourceCount.
            SetCellBackColor(resourceRange.StyleNew, CType(Helpers.FlexGridHelpers.Palette, Color())(index))
        Next

        For index = 1 To _resourceCount
            ' ActivityStarts is read by resource row, up to _resourceCount, not by activity row.
            SetGridCell(GetSystemGrid(Me), index, 5, ActivityStarts(index).ToString())
        Next

        FocusControl(GetFirstButton(Me))
    End Sub

End Class
End Namespace
