' Fills columns 3, 4 and 5 of the grid from GetGlsys with the entries of _centerValues,
' _averageValues and _leftValues, after ComputeWeights runs. For each of these columns, the
' minimum over its non-fixed rows is stored as the column's UserData, and the grid is set to owner
' drawing. Two cell ranges then get the info back color.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class GridEditorForm
    Inherits Form

    Private Sub UpdateGridTotals()
        Dim i As Integer
        Dim range As CellRange
        Dim grid As Object
        Dim firstRow As Integer
        Dim lastRow As Integer
        Dim column As Column
        Dim total As Double

        ' Called before the loops below, which read the three value arrays.
        ComputeWeights()

        ' The loop runs from 1 to ColumnCount, so each array needs at least ColumnCount + 1
        ' elements.
        For i = 1 To ColumnCount
            SetCellValue(GetGlsys(Me), i, 3, FormatValue(_centerValues(i), GetResourceObject(6982)))
        Next
        grid = GetGlsys(Me)
        firstRow = GetFixedRowCount(GetRows(grid))
        lastRow = GetRowCount(GetRows(grid)) - 1
        column = CType(GetColumn(GetColumns(grid), 3), Column)
        ' Scans from the first non-fixed row to the last row; for example, with one fixed row and
        ' ten rows, rows 1 to 9 are read.
        total = GetAggregate(grid, AggregateEnum.Min, firstRow, GetColumnIndex(column), lastRow, GetColumnIndex(column))
        SetRowColUserData(column, total)
        SetDrawMode(GetGlsys(Me), DrawModeEnum.OwnerDraw)

        For i = 1 To ColumnCount
            SetCellValue(GetGlsys(Me), i, 4, FormatValue(_averageValues(i), GetResourceObject(6982)))
        Next
        grid = GetGlsys(Me)
        firstRow = GetFixedRowCount(GetRows(grid))
        lastRow = GetRowCount(GetRows(grid)) - 1
        column = CType(GetColumn(GetColumns(grid), 4), Column)
        total = GetAggregate(grid, AggregateEnum.Min, firstRow, GetColumnIndex(column), lastRow, GetColumnIndex(column))
        SetRowColUserData(column, total)
        SetDrawMode(GetGlsys(Me), DrawModeEnum.OwnerDraw)

        For i = 1 To ColumnCount
            SetCellValue(GetGlsys(Me), i, 5, FormatValue(_leftValues(i), GetResourceObject(6982)))
        Next
        grid = GetGlsys(Me)
        firstRow = GetFixedRowCount(GetRows(grid))
        lastRow = GetRowCount(GetRows(grid)) - 1
        column = CType(GetColumn(GetColumns(grid), 5), Column)
        total = GetAggregate(grid, AggregateEnum.Min, firstRow, GetColumnIndex(column), lastRow, GetColumnIndex(column))
        SetRowColUserData(column, total)
        SetDrawMode(GetGlsys(Me), DrawModeEnum.OwnerDraw)

        ' StyleNew gives each range a style to which the info back color is applied.
        range = FindCellRange(GetGlsys(Me), 2, 1, ColumnCount, 1)
        SetCellStyleBackColor(range.StyleNew, GetInfoColor())
        range = FindCellRange(GetGlsys(Me), 1, 2, ColumnCount, 2)
        SetCellStyleBackColor(range.StyleNew, GetInfoColor())
    End Sub
End Class
End Namespace
