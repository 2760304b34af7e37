' Lays out three FlexGrid tables on the form and handles menu clicks that call BACADD, call
' Beispiel with 1 to 4, or toggle the log menu item. FillGrid sets the text alignment of each
' column in the system, result and cost grids, and gives column 0 its own settings. It sizes the
' other columns by a looked-up star width, or, in the cost grid, by an even share of the client
' width. It then resizes a sizer-grid row from the row count typed into a text box and repaints
' all three grids.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class GanttChartForm2
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Reads _hasData, _iterationCount and the text box, and writes _columnCount and _rowCount.
    ''' </summary>
    Private Sub FillGrid(ByVal sender As Object, ByVal e As EventArgs)
        Dim columnIndex As Integer

        ' A column count of zero is treated as unset and replaced with 10.
        If _columnCount = 0 Then
            _columnCount = 10
        End If

        Dim systemGrid As C1FlexGrid = CType(GetSystemGrid(Me), C1FlexGrid)
        SetRowColTextAlign(GetColumnAt(GetGridCols(systemGrid), 0), TextAlignEnum.CenterCenter)
        SetRowColTextAlignFixed(GetColumnAt(GetGridCols(systemGrid), 0), TextAlignEnum.CenterCenter)
        SetColumnStarWidth(GetColumnAt(GetGridCols(systemGrid), 0), ResolveLookupValue(34664))
        ' Column 0 is set above, so the loop starts at 1; with a single column it does not run.
        For columnIndex = 1 To GetGridColumnCount(GetGridCols(systemGrid)) - 1
            SetRowColTextAlign(GetColumnAt(GetGridCols(systemGrid), columnIndex), TextAlignEnum.CenterCenter)
            SetRowColTextAlignFixed(GetColumnAt(GetGridCols(systemGrid), columnIndex), TextAlignEnum.CenterCenter)
            SetColumnStarWidth(GetColumnAt(GetGridCols(systemGrid), columnIndex), ResolveLookupValue(5354))
        Next

        Dim resultGrid As C1FlexGrid = CType(GetResultGrid(Me), C1FlexGrid)
        SetRowColTextAlign(GetColumnAt(GetGridCols(resultGrid), 0), TextAlignEnum.CenterCenter)
        ' Unlike the system grid, the result grid left-aligns the fixed cells of its first column.
        SetRowColTextAlignFixed(GetColumnAt(GetGridCols(resultGrid), 0), TextAlignEnum.LeftCenter)
        For columnIndex = 1 To GetGridColumnCount(GetGridCols(resultGrid)) - 1
            SetRowColTextAlign(GetColumnAt(GetGridCols(resultGrid), columnIndex), TextAlignEnum.CenterCenter)
            SetRowColTextAlignFixed(GetColumnAt(GetGridCols(resultGrid), columnIndex), TextAlignEnum.CenterCenter)
        Next

        If _hasData Then
            SetColumnStarWidth(GetColumnAt(GetGridCols(resultGrid), 0), ResolveLookupValue(34664))
            For columnIndex = 1 To GetGridColumnCount(GetGridCols(resultGrid)) - 1
                SetColumnStarWidth(GetColumnAt(GetGridCols(resultGrid), columnIndex), ResolveLookupValue(5354))
            Next
        Else
            SetColumnStarWidth(GetColumnAt(GetGridCols(resultGrid), 0), ResolveLookupValue(34664))
            For columnIndex = 1 To GetGridColumnCount(GetGridCols(resultGrid)) - 1
                SetColumnStarWidth(GetColumnAt(GetGridCols(resultGrid), columnIndex), ResolveLookupValue(5354))
            Next
        End If

        Dim costGrid As C1FlexGrid = CType(GetCostGrid(Me), C1FlexGrid)
        SetRowColTextAlign(GetColumnAt(GetGridCols(costGrid), 0), TextAlignEnum.CenterCenter)
        SetRowColTextAlignFixed(GetColumnAt(GetGridCols(costGrid), 0), TextAlignEnum.LeftCenter)
        For columnIndex = 1 To GetGridColumnCount(GetGridCols(costGrid)) - 1
            SetRowColTextAlign(GetColumnAt(GetGridCols(costGrid), columnIndex), TextAlignEnum.CenterCenter)
            SetRowColTextAlignFixed(GetColumnAt(GetGridCols(costGrid), columnIndex), TextAlignEnum.CenterCenter)
        Next

        If _hasData Then
            For columnIndex = 1 To GetGridColumnCount(GetGridCols(costGrid)) - 1
                ' Each data column gets the larger of _iterationCount and an even, rounded split
                ' of the width left after column 0. For example, a client width of 620, a column 0
                ' width of 120 and 6 columns give 500 / 5 = 100, so with _iterationCount 80 each
                ' column becomes 100. The divisor is at least 1 because the loop only runs when
                ' there are two or more columns.
                SetColumnWidth(GetColumnAt(GetGridCols(costGrid), columnIndex), CInt(RoundValue(MaxSingle(_iterationCount, CSng((GetControlClientSize(costGrid).Width - GetColumnWidth(GetColumnAt(GetGridCols(costGrid), 0))) / (GetGridColumnCount(GetGridCols(costGrid)) - 1))))))
            Next
        Else
            For columnIndex = 1 To GetGridColumnCount(GetGridCols(costGrid)) - 1
                SetColumnWidth(GetColumnAt(GetGridCols(costGrid), columnIndex), CInt(RoundValue(MaxSingle(_iterationCount, CSng((GetControlClientSize(costGrid).Width - GetColumnWidth(GetColumnAt(GetGridCols(costGrid), 0))) / (GetGridColumnCount(GetGridCols(costGrid)) - 1))))))
            Next
        End If

        Try
            ' Any exception here, such as text that does not parse, is caught and ignored, so the
            ' row size stays unchanged while the refresh below still runs.
            Dim scrollBarHeight As Double = GetHorizontalScrollBarHeight()
            _rowCount = ParseIntegerString(GetTextBoxText(GetNpBox(Me)))
            ' The height is MaxItems for each entered row plus five more rows, plus the scroll
            ' bar; 10 rows give 15 times MaxItems plus the bar height.
            SetRowSize(GetSizerRowAt(GetGridRows2(GetSizerGrid(GetPrimarySizer(Me))), 1), CInt(RoundValue(Helpers.FlexGridHelpers.MaxItems * (_rowCount + 5) + scrollBarHeight)))
        Catch ex As Exception
        End Try

        ' Repaints only after all column and row sizes are set, so the grids show the final
        ' layout.
        RefreshGrid(GetCostGrid(Me))
        RefreshGrid(GetSystemGrid(Me))
        RefreshGrid(GetResultGrid(Me))

    End Sub
    Private Sub RunBacadd(ByVal sender As Object, ByVal e As EventArgs) Handles _bearbeitenMenuItem.Click
        BACADD()
    End Sub

    Private Sub RunExampleOne(ByVal sender As Object, ByVal e As EventArgs) Handles _beispiel1MenuItem.Click
        Beispiel(1)

    End Sub

    Private Sub RunExampleTwo(ByVal sender As Object, ByVal e As EventArgs) Handles _beispiel2MenuItem.Click
        Beispiel(2)
    End Sub

    Private Sub RunExampleThree(ByVal sender As Object, ByVal e As EventArgs) Handles _beispiel3MenuItem.Click
        Beispiel(3)
    End Sub

    Private Sub RunExampleFour(ByVal sender As Object, ByVal e As EventArgs) Handles _beispielMenuItem.Click
        Beispiel(4)

    End Sub
    Private Sub OnProtocolClick(ByVal sender As Object, ByVal e As EventArgs) Handles _protocolMenuItem.Click

        ' The checked state and _horizon change together: checked means 1, unchecked means 0.
        If GetMenuItemChecked(GetLogMenuItem(Me)) Then
            SetMenuItemChecked(GetLogMenuItem(Me), False)
            _horizon = 0
        Else
            SetMenuItemChecked(GetLogMenuItem(Me), True)
            _horizon = 1
        End If

    End Sub

    Public Sub ManuelleDaten()


    End Sub
End Class
End Namespace
