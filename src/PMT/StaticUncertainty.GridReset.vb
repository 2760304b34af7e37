' Rebuilds and labels the form's result and input grids, and handles tab switching and the grid
' context-menu actions. Reset clears both grids and sizes them from PeriodCount. It then writes
' captions into row 0 of the result grid, a running total into row 1 and one row per period from
' BaseValues, Capacities, Visited and Amounts, and finally styles the header row. Three menu
' handlers select the first tab before calling Reset. The copy, TeX-copy, print and Excel handlers
' act on whichever grid opened the context menu, picking row and column counts by comparing that
' grid's name with resource strings.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class StaticUncertainty
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Period count that sizes both grids. The result grid gets PeriodCount + 3 rows: a header, a
    ''' total row, the period rows and one more. For example, 10 periods gives 13 rows, with rows 2
    ''' to 11 filled and row 12 left blank.
    ''' </summary>
    Private PeriodCount As Integer

    ''' <summary>
    ''' Only tab indices 0 and 1 change control state. Any other index just refits the columns.
    ''' </summary>
    Private Sub OnTabSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim AktTab As Integer

        AktTab = GetSelectedTabIndex(GetTabControl1(Me))
        If AktTab = 0 Then
            ' The first button's caption is resource 5418 plus a suffix that differs per tab.
            SetButtonBaseText(GetFirstButton(Me), ConcatStrings(GetResource(5418), Localization.SharedState.FirstTabSuffix))
            SetControlVisible(GetReplicationsBox(Me), False)
            SetControlVisible(GetReplicationsLabel(Me), False)
            SetControlVisible(GetSecondButton(Me), True)
            SetToolStripItemVisible(GetProgressBar(Me), False)
        ElseIf AktTab = 1 Then
            SetButtonBaseText(GetFirstButton(Me), ConcatStrings(GetResource(5418), Localization.SharedState.SecondTabSuffix))
            SetControlVisible(GetReplicationsBox(Me), True)
            SetControlVisible(GetReplicationsLabel(Me), True)
            SetControlVisible(GetSecondButton(Me), False)
            ' Clears and repaints the status strip before SimulDatenAktualisieren runs, so the
            ' empty label and visible progress bar show first.
            SetToolStripItemText(GetStatusLabel(Me), Nothing)
            SetToolStripItemVisible(GetProgressBar(Me), True)
            RefreshControl(GetStatusBar(Me))
            SimulDatenAktualisieren()
        End If
        ' Runs for every tab index, whichever branch was taken.
        AutoFitGridColumns(Nothing, Nothing)
    End Sub

    Private Sub OnPrintClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DruckenToolStripMenuItem.Click
        ' Print and Excel save both pass the grid that opened the context menu, with the same
        ' resource 2540, to their helpers.
        SetHelperValue(CType(GetContextSourceControl(GetContextMenuStrip1(Me)), C1FlexGrid), GetResource(2540))
    End Sub

    Private Sub OnExcelSaveClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        SetHelperItem(CType(GetContextSourceControl(GetContextMenuStrip1(Me)), C1FlexGrid), GetResource(2540))
    End Sub

    Private Sub OnTexCopyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim AnzZeilen As Integer
        Dim AnzSpalten As Integer

        ' If the source grid's name differs from resource 288680, the rows come from the Np box
        ' number plus one (text "5" gives 6 rows) and the columns from the input grid. If the name
        ' matches, the result grid's full size is used.
        If CompareStrings(GetControlName(GetContextSourceControl(GetContextMenuStrip1(Me))), GetResource(288680), False) <> 0 Then
            AnzZeilen = CInt(RoundValue(ValueOfText(GetTextBoxText(GetNpBox(Me))) + 1.0))
            AnzSpalten = GetColumnCollectionCount(GetGridCols(GetInputGrid(Me)))
        Else
            AnzZeilen = GetRowCollectionCount(GetGridRows(GetResultGrid(Me)))
            AnzSpalten = GetColumnCollectionCount(GetGridCols(GetResultGrid(Me)))
        End If
        SetHelperRange(CType(GetContextSourceControl(GetContextMenuStrip1(Me)), C1FlexGrid), AnzZeilen, AnzSpalten)
    End Sub

    Private Sub OnCopyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim AnzZeilen As Integer
        Dim AnzSpalten As Integer

        ' Names are tested in order and the first match sets the size. The fallback uses the Np
        ' box number plus two, so "5" gives 7 rows, one more than the TeX copy's fallback.
        If CompareStrings(GetControlName(GetContextSourceControl(GetContextMenuStrip1(Me))), GetResource(288680), False) = 0 Then
            AnzZeilen = GetRowCollectionCount(GetGridRows(GetResultGrid(Me)))
            AnzSpalten = GetColumnCollectionCount(GetGridCols(GetResultGrid(Me)))
        ElseIf CompareStrings(GetControlName(GetContextSourceControl(GetContextMenuStrip1(Me))), GetResource(291336), False) = 0 Then
            AnzZeilen = GetRowCollectionCount(GetGridRows(GetStockBalanceGrid(Me)))
            AnzSpalten = GetColumnCollectionCount(GetGridCols(GetStockBalanceGrid(Me)))
        ElseIf CompareStrings(GetControlName(GetContextSourceControl(GetContextMenuStrip1(Me))), GetResource(288690), False) = 0 Then
            AnzZeilen = GetRowCollectionCount(GetGridRows(GetInputGrid(Me)))
            AnzSpalten = GetColumnCollectionCount(GetGridCols(GetInputGrid(Me)))
        Else
            AnzZeilen = CInt(RoundValue(ValueOfText(GetTextBoxText(GetNpBox(Me))) + 2.0))
            AnzSpalten = GetColumnCollectionCount(GetGridCols(GetInputGrid(Me)))
        End If
        SetHelperCells(CType(GetContextSourceControl(GetContextMenuStrip1(Me)), C1FlexGrid), AnzZeilen, AnzSpalten)
    End Sub

    ''' <summary>
    ''' Public entry point that rebuilds both grids from the current period data. It is called by
    ''' each reset handler after the first tab is selected.
    ''' </summary>
    Public Sub Reset()
        Dim AktIndex As Integer, AktRow As Integer
        Dim wert As Object
        Dim fr As C1.Win.C1FlexGrid.CellRange
        Dim gw As C1FlexGrid

        fr = Nothing
        wert = fr
        ' Hides the replications controls and puts resource 76324 back in the replications box.
        SetControlVisible(GetReplicationsBox(Me), False)
        SetControlVisible(GetReplicationsLabel(Me), False)
        SetTextBoxText(GetReplicationsBox(Me), GetResource(76324))

        ClearGrid(GetResultGrid(Me))
        ' The result grid always has 12 columns, so SecondColumn, FirstColumn, SampleCount,
        ' FourthColumn, StockColumn, ProductionColumn, NoteColumn and HeaderColumn must lie in 0
        ' to 11. The input grid's width follows SelectedIndex.
        SetColumnCount(GetGridCols(GetResultGrid(Me)), 12)
        ' Row counts are set after ClearGrid, so a rebuild starts from empty cells.
        SetRowCollectionCount(GetGridRows(GetResultGrid(Me)), PeriodCount + 3)
        ClearGrid(GetInputGrid(Me))
        SetColumnCount(GetGridCols(GetInputGrid(Me)), SelectedIndex)
        SetRowCollectionCount(GetGridRows(GetInputGrid(Me)), PeriodCount + 12)
        SetToolStripItemText(GetStatusLabel(Me), "")
        AutoFitGridColumns(Nothing, Nothing)

        SetGridCellValue(GetResultGrid(Me), 0, 0, GetResource(7742))
        SetGridCellValue(GetResultGrid(Me), 0, SecondColumn, GetResource(288750))
        SetGridCellValue(GetResultGrid(Me), 0, FirstColumn, ConcatStrings(Localization.SharedState.ErrorText, GetResource(288768)))
        SetGridCellValue(GetResultGrid(Me), 0, 3, Localization.SharedState.EmptyGridMessage)
        SetGridCellValue(GetResultGrid(Me), 0, 4, GetResource(288784))
        SetGridCellValue(GetResultGrid(Me), 0, 5, ConcatStrings(Localization.SharedState.ErrorText, GetResource(288802)))
        SetGridCellValue(GetResultGrid(Me), 0, SampleCount, GetResource(291420))
        SetGridCellValue(GetResultGrid(Me), 0, FourthColumn, GetResource(288830))
        SetGridCellValue(GetResultGrid(Me), 0, StockColumn, GetResource(291988))
        SetGridCellValue(GetResultGrid(Me), 0, ProductionColumn, GetResource(289220))
        ' The NoteColumn caption depends on IsEnabled.
        If IsEnabled Then
            SetGridCellValue(GetResultGrid(Me), 0, NoteColumn, GetResource(288868))
        Else
            SetGridCellValue(GetResultGrid(Me), 0, NoteColumn, GetResource(291472))
        End If
        SetGridCellValue(GetResultGrid(Me), 0, HeaderColumn, Localization.SharedState.Caption2)

        ' Row 1 fills only column 0 and FourthColumn, which holds _runningTotal formatted with
        ' resource 2254.
        AktRow = 1
        SetGridCellValue(GetResultGrid(Me), AktRow, 0, GetResource(2254))
        SetGridCellValue(GetResultGrid(Me), AktRow, FourthColumn, FormatValue(_runningTotal, GetResource(2254)))
        wert = GetGridCellRange(GetResultGrid(Me), AktRow, FourthColumn, AktRow, FourthColumn)
        ' Styles that single cell late-bound. It reads the member named by resource 276656 from
        ' the range, then sets that member's property named by resource 276676 to white.
        SetLateBoundProperty(LateGetMember(wert, Nothing, GetResource(276656), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResource(276676), New Object() {GetWhiteColor()}, Nothing, Nothing, False, True)

        ' An exception inside the loop ends filling at that row. Reset still goes on to style the
        ' header.
        Try
            ' Arrays are read from index 1, and period AktIndex lands on row AktIndex + 1. For
            ' example, period 3 goes to row 4.
            For AktIndex = 1 To PeriodCount
                AktRow = AktRow + 1
                SetGridCellValue(GetResultGrid(Me), AktRow, 0, FormatValue(AktIndex, GetResource(2254)))
                SetGridCellValue(GetResultGrid(Me), AktRow, SecondColumn, FormatValue(BaseValues(AktIndex), GetResource(5492)))
                SetGridCellValue(GetResultGrid(Me), AktRow, FirstColumn, FormatValue(Capacities(AktIndex), GetResource(5492)))
                SetGridCellValue(GetResultGrid(Me), AktRow, 3, FormatValue(Visited(AktIndex), GetResource(2254)))
                ' Amounts use format resource 281192, unlike the other columns.
                SetGridCellValue(GetResultGrid(Me), AktRow, SampleCount, FormatValue(Amounts(AktIndex), GetResource(281192)))
            Next
        Catch ex As Exception
        End Try

        gw = CType(GetResultGrid(Me), C1FlexGrid)
        ' The range spans row 0 from column 0 to the last column, so every header cell gets the
        ' same two late-bound settings.
        wert = GetGridCellRange(gw, 0, 0, 0, GetColumnCollectionCount(GetGridCols(gw)) - 1)
        SetLateBoundProperty(LateGetMember(wert, Nothing, GetResource(276656), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResource(276676), New Object() {Helpers.FlexGridHelpers.AccentColor}, Nothing, Nothing, False, True)
        SetLateBoundProperty(LateGetMember(wert, Nothing, GetResource(276656), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResource(292008), New Object() {GetBlueColor()}, Nothing, Nothing, False, True)
        gw = Nothing
    End Sub

    Private Sub OnResetClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AusbeutefaktorToolStripMenuItem.Click
        ' Selecting tab 0 raises OnTabSelectedIndexChanged when the tab actually changes, which
        ' hides the replications controls before Reset rebuilds the grids.
        SetTabControlSelectedIndex(GetTabControl1(Me), 0)
        Reset()
    End Sub

    ''' <summary>
    ''' Same body as the other reset handlers, but with no Handles clause.
    ''' </summary>
    Private Sub OnResetButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetTabControlSelectedIndex(GetTabControl1(Me), 0)
        Reset()
    End Sub

    Private Sub OnIgnoredEventOne(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub OnResetMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExternerSicherheitsbestandToolStripMenuItem.Click
        ' Same sequence as OnResetClick, for a different menu item.
        SetTabControlSelectedIndex(GetTabControl1(Me), 0)
        Reset()
    End Sub

    Private Sub OnIgnoredEventTwo(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub OnIgnoredEventThree(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub OnIgnoredEventFour(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
End Class
End Namespace
