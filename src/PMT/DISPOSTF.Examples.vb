' Loads one of three built-in example data sets into the form's working arrays and the shared
' Geometry.UiDefaults tables, then rebuilds the result grid to show it. LoadExample first clears
' grids, values and the calculated flag. Then, by mode, it writes a node count (MaxIndex), a row
' count, per-node link lists in two mirrored forms, a numbered list of every link, two Sizes
' values per node, and per-node and per-cell figures. In all three data sets these tables agree
' with each other: each link appears once in a node's IncomingLinkTable list, once in LinkTable
' and once in the other node's Ranks list. Any mode other than 1, 2 or 3 writes no example data
' but still runs the resets and the final grid setup.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class DISPOSTF
    Inherits Form

    ''' <summary>
    ''' Replaces the current data with a fixed scenario chosen by mode: 1 and 2 share an If/ElseIf,
    ''' 3 has its own If, and all three end in the same grid setup. The values written here are what
    ''' later calculation and display code reads from these fields and from Geometry.UiDefaults.
    ''' </summary>
    Private Sub LoadExample(ByVal mode As Integer)
        Dim i As Integer

        ' The grid, value and flag resets run before any scenario value is written, so whatever
        ' they clear cannot erase the example data written below.
        ClearGrid(GetErgebGrid(Me), ClearFlags.Content)
        ApplyGridAction(GetGlsysGrid(Me), 1, 1)
        ResetValues()
        ClearGrids()
        ' The flag is cleared so the newly loaded example counts as not yet calculated.
        _isCalculated = False

        ' Scenario 1 has 7 nodes, 8 rows and 8 links.
        If mode = 1 Then
            SetTextBoxText(GetNpBox(Me), GetResourceByIndex(2194))
            RowCount = 8
            ' MaxIndex must be set before SeriesCount copies it and before the loops below use it
            ' as their upper bound.
            Geometry.UiDefaults.MaxIndex = 7
            SeriesCount = Geometry.UiDefaults.MaxIndex

            ' These zeros and marks are interim values: _columnTotals and Marks are written again
            ' further down, and _balanceValues is written again explicitly.
            For i = 1 To Geometry.UiDefaults.MaxIndex
                _columnTotals(i) = 0
                _balanceValues(i) = 0
                Marks(i) = 1
            Next

            ' Each node j gets ChildCounts(j) entries in Ranks(j, ...) and Durations(j) entries in
            ' IncomingLinkTable(j, ...). Each IncomingLinkTable entry k also gets a value in
            ' Slots(k, j) and a numbered LinkTable row holding (k, j). For node 1, entry 2 becomes
            ' link 1 = (2, 1) with Slots(2, 1) = 2, and entry 3 becomes link 2 = (3, 1).
            Geometry.UiDefaults.ChildCounts(1) = 0
            Geometry.UiDefaults.Durations(1) = 2
            Geometry.UiDefaults.IncomingLinkTable(1, 1) = 2
            Geometry.UiDefaults.IncomingLinkTable(1, 2) = 3
            Geometry.UiDefaults.Slots(2, 1) = 2.0F
            Geometry.UiDefaults.LinkTable(1, 1) = 2
            Geometry.UiDefaults.LinkTable(1, 2) = 1
            Geometry.UiDefaults.Slots(3, 1) = 3.0F
            Geometry.UiDefaults.LinkTable(2, 1) = 3
            Geometry.UiDefaults.LinkTable(2, 2) = 1

            ' Ranks mirrors IncomingLinkTable: node 2 lists node 1 because node 1's
            ' IncomingLinkTable holds 2. Link numbers continue from node 1, so node 2's entries
            ' become links 3 and 4.
            Geometry.UiDefaults.ChildCounts(2) = 1
            Geometry.UiDefaults.Ranks(2, 1) = 1
            Geometry.UiDefaults.Durations(2) = 2
            Geometry.UiDefaults.IncomingLinkTable(2, 1) = 4
            Geometry.UiDefaults.IncomingLinkTable(2, 2) = 5
            Geometry.UiDefaults.Slots(4, 2) = 2.0F
            Geometry.UiDefaults.LinkTable(3, 1) = 4
            Geometry.UiDefaults.LinkTable(3, 2) = 2
            Geometry.UiDefaults.Slots(5, 2) = 3.0F
            Geometry.UiDefaults.LinkTable(4, 1) = 5
            Geometry.UiDefaults.LinkTable(4, 2) = 2

            Geometry.UiDefaults.ChildCounts(3) = 1
            Geometry.UiDefaults.Ranks(3, 1) = 1
            Geometry.UiDefaults.Durations(3) = 2
            Geometry.UiDefaults.IncomingLinkTable(3, 1) = 5
            Geometry.UiDefaults.IncomingLinkTable(3, 2) = 6
            Geometry.UiDefaults.Slots(5, 3) = 1.0F
            Geometry.UiDefaults.LinkTable(5, 1) = 5
            Geometry.UiDefaults.LinkTable(5, 2) = 3
            Geometry.UiDefaults.Slots(6, 3) = 2.0F
            Geometry.UiDefaults.LinkTable(6, 1) = 6
            Geometry.UiDefaults.LinkTable(6, 2) = 3

            ' Node 4 has two Ranks entries because both node 2 and node 6 list 4. It has Durations
            ' 0, so it adds no links, Slots or LinkTable rows.
            Geometry.UiDefaults.ChildCounts(4) = 2
            Geometry.UiDefaults.Ranks(4, 1) = 2
            Geometry.UiDefaults.Ranks(4, 2) = 6
            Geometry.UiDefaults.Durations(4) = 0

            Geometry.UiDefaults.ChildCounts(5) = 2
            Geometry.UiDefaults.Ranks(5, 1) = 2
            Geometry.UiDefaults.Ranks(5, 2) = 3
            Geometry.UiDefaults.Durations(5) = 0

            Geometry.UiDefaults.ChildCounts(6) = 1
            Geometry.UiDefaults.Ranks(6, 1) = 3
            Geometry.UiDefaults.Durations(6) = 2
            Geometry.UiDefaults.IncomingLinkTable(6, 1) = 4
            Geometry.UiDefaults.Slots(4, 6) = 2.0F
            Geometry.UiDefaults.LinkTable(7, 1) = 4
            Geometry.UiDefaults.LinkTable(7, 2) = 6
            Geometry.UiDefaults.IncomingLinkTable(6, 2) = 7
            Geometry.UiDefaults.Slots(7, 6) = 1.0F
            Geometry.UiDefaults.LinkTable(8, 1) = 7
            Geometry.UiDefaults.LinkTable(8, 2) = 6

            ' Node 7 is listed only by node 6, which gives it the single Ranks entry 6.
            Geometry.UiDefaults.ChildCounts(7) = 1
            Geometry.UiDefaults.Ranks(7, 1) = 6
            Geometry.UiDefaults.Durations(7) = 0

            ' LinkCount equals the highest LinkTable row written above (links 1 to 8).
            Geometry.UiDefaults.LinkCount = 8

            ' Sizes holds two values per node for nodes 1 to MaxIndex.
            Geometry.UiDefaults.Sizes(1, 1) = 368
            Geometry.UiDefaults.Sizes(1, 2) = 96
            Geometry.UiDefaults.Sizes(2, 1) = 288
            Geometry.UiDefaults.Sizes(2, 2) = 272
            Geometry.UiDefaults.Sizes(3, 1) = 528
            Geometry.UiDefaults.Sizes(3, 2) = 272
            Geometry.UiDefaults.Sizes(4, 1) = 288
            Geometry.UiDefaults.Sizes(4, 2) = 576
            Geometry.UiDefaults.Sizes(5, 1) = 384
            Geometry.UiDefaults.Sizes(5, 2) = 400
            Geometry.UiDefaults.Sizes(6, 1) = 720
            Geometry.UiDefaults.Sizes(6, 2) = 400
            Geometry.UiDefaults.Sizes(7, 1) = 720
            Geometry.UiDefaults.Sizes(7, 2) = 576

            Geometry.UiDefaults.Factors(1) = 1.0F
            Geometry.UiDefaults.Factors(2) = 2.0F
            Geometry.UiDefaults.Factors(3) = 1.0F
            Geometry.UiDefaults.Factors(4) = 1.0F
            Geometry.UiDefaults.Factors(5) = 2.0F
            Geometry.UiDefaults.Factors(6) = 3.0F
            Geometry.UiDefaults.Factors(7) = 2.0F

            ' The first index of _cellValues is a node and the second runs up to RowCount, here 8.
            ' Only this one cell is set in scenario 1.
            _cellValues(1, 8) = 35

            ' _rowTotals is filled per node (1 to 7), not per row.
            _rowTotals(1) = 10
            _rowTotals(2) = 15
            _rowTotals(3) = 20
            _rowTotals(4) = 10
            _rowTotals(5) = 10
            _rowTotals(6) = 10
            _rowTotals(7) = 30

            ' This replaces the zeros written in the first loop, giving every node a column total
            ' of 5.
            For i = 1 To Geometry.UiDefaults.MaxIndex
                _columnTotals(i) = 5
            Next

            ' These arrays are written for indexes 1 to 8, one past MaxIndex (7) and equal to
            ' RowCount, so they must have room for index 8.
            _initialRates(1) = 100.0F
            _initialRates(2) = 100.0F
            _initialRates(3) = 100.0F
            _initialRates(4) = 100.0F
            _initialRates(5) = 100.0F
            _initialRates(6) = 100.0F
            _initialRates(7) = 100.0F
            _initialRates(8) = 100.0F

            _baseRates(1) = 4.0F
            _baseRates(2) = 3.0F
            _baseRates(3) = 2.0F
            _baseRates(4) = 1.0F
            _baseRates(5) = 1.0F
            _baseRates(6) = 1.0F
            _baseRates(7) = 1.0F
            _baseRates(8) = 1.0F

            Weights(1) = 10.0F
            Weights(2) = 10.0F
            Weights(3) = 10.0F
            Weights(4) = 10.0F
            Weights(5) = 10.0F
            Weights(6) = 10.0F
            Weights(7) = 10.0F
            Weights(8) = 10.0F

            Scales(1) = 1.0F
            Scales(2) = 1.0F
            Scales(3) = 1.0F
            Scales(4) = 1.0F
            Scales(5) = 1.0F
            Scales(6) = 1.0F
            Scales(7) = 1.0F
            Scales(8) = 1.0F

            ' These are the final marks for scenario 1, in pairs 1,1,2,2,3,3,4,4. They overwrite
            ' the 1s set in the first loop.
            Marks(1) = 1
            Marks(2) = 1
            Marks(3) = 2
            Marks(4) = 2
            Marks(5) = 3
            Marks(6) = 3
            Marks(7) = 4
            Marks(8) = 4

            _accountIds(1) = 3
            _accountIds(2) = 3
            _accountIds(3) = 3
            _accountIds(4) = 3
            _accountIds(5) = 3
            _accountIds(6) = 3
            _accountIds(7) = 3
            _accountIds(8) = 3

            _bonuses(1) = 10.0F
            _bonuses(2) = 10.0F
            _bonuses(3) = 10.0F
            _bonuses(4) = 10.0F
            _bonuses(5) = 10.0F
            _bonuses(6) = 10.0F
            _bonuses(7) = 10.0F
            _bonuses(8) = 10.0F

            _balanceValues(1) = 0.0F
            _balanceValues(2) = 0.0F
            _balanceValues(3) = 0.0F
            _balanceValues(4) = 0.0F
            _balanceValues(5) = 0.0F
            _balanceValues(6) = 0.0F
            _balanceValues(7) = 0.0F
            _balanceValues(8) = 0.0F

            ' Every scenario sets _dispatchState to -1 after its data is written.
            _dispatchState = -1

        ElseIf mode = 2 Then
            ' Scenario 2 has 5 nodes, 10 rows and 5 links.
            SetTextBoxText(GetNpBox(Me), GetResourceByIndex(2200))
            RowCount = 10
            Geometry.UiDefaults.MaxIndex = 5
            SeriesCount = Geometry.UiDefaults.MaxIndex

            ' One pass gives every node its defaults here. Later lines set only Factors,
            ' _cellValues, _rowTotals and _bonuses per node.
            For i = 1 To Geometry.UiDefaults.MaxIndex
                _columnTotals(i) = 0
                _initialRates(i) = 100.0F
                _baseRates(i) = 0.1F
                Weights(i) = 0.0F
                Scales(i) = 1.0F
                Marks(i) = 1
                _balanceValues(i) = 0.0F
                _accountIds(i) = 1
            Next

            ' Link numbers follow the order of the IncomingLinkTable entries, not their values:
            ' node 1 lists 3, 4, 2, so links 1 to 3 are (3,1), (4,1) and (2,1).
            Geometry.UiDefaults.ChildCounts(1) = 0
            Geometry.UiDefaults.Durations(1) = 3
            Geometry.UiDefaults.IncomingLinkTable(1, 1) = 3
            Geometry.UiDefaults.IncomingLinkTable(1, 2) = 4
            Geometry.UiDefaults.IncomingLinkTable(1, 3) = 2
            Geometry.UiDefaults.Slots(3, 1) = 1.0F
            Geometry.UiDefaults.LinkTable(1, 1) = 3
            Geometry.UiDefaults.LinkTable(1, 2) = 1
            Geometry.UiDefaults.Slots(4, 1) = 2.0F
            Geometry.UiDefaults.LinkTable(2, 1) = 4
            Geometry.UiDefaults.LinkTable(2, 2) = 1
            Geometry.UiDefaults.Slots(2, 1) = 4.0F
            Geometry.UiDefaults.LinkTable(3, 1) = 2
            Geometry.UiDefaults.LinkTable(3, 2) = 1

            Geometry.UiDefaults.ChildCounts(2) = 1
            Geometry.UiDefaults.Ranks(2, 1) = 1
            Geometry.UiDefaults.Durations(2) = 2
            Geometry.UiDefaults.IncomingLinkTable(2, 1) = 4
            Geometry.UiDefaults.IncomingLinkTable(2, 2) = 5
            Geometry.UiDefaults.Slots(4, 2) = 1.0F
            Geometry.UiDefaults.LinkTable(4, 1) = 4
            Geometry.UiDefaults.LinkTable(4, 2) = 2
            Geometry.UiDefaults.Slots(5, 2) = 2.0F
            Geometry.UiDefaults.LinkTable(5, 1) = 5
            Geometry.UiDefaults.LinkTable(5, 2) = 2

            ' Nodes 3, 4 and 5 have Durations 0, so all five links come from nodes 1 and 2.
            Geometry.UiDefaults.ChildCounts(3) = 1
            Geometry.UiDefaults.Ranks(3, 1) = 1
            Geometry.UiDefaults.Durations(3) = 0

            ' Node 4 is listed by both node 1 and node 2, hence its two Ranks entries.
            Geometry.UiDefaults.ChildCounts(4) = 2
            Geometry.UiDefaults.Ranks(4, 1) = 1
            Geometry.UiDefaults.Ranks(4, 2) = 2
            Geometry.UiDefaults.Durations(4) = 0

            Geometry.UiDefaults.ChildCounts(5) = 1
            Geometry.UiDefaults.Ranks(5, 1) = 2
            Geometry.UiDefaults.Durations(5) = 0

            Geometry.UiDefaults.Sizes(1, 1) = 368
            Geometry.UiDefaults.Sizes(1, 2) = 96
            Geometry.UiDefaults.Sizes(2, 1) = 224
            Geometry.UiDefaults.Sizes(2, 2) = 272
            Geometry.UiDefaults.Sizes(3, 1) = 464
            Geometry.UiDefaults.Sizes(3, 2) = 272
            Geometry.UiDefaults.Sizes(4, 1) = 368
            Geometry.UiDefaults.Sizes(4, 2) = 480
            Geometry.UiDefaults.Sizes(5, 1) = 176
            Geometry.UiDefaults.Sizes(5, 2) = 480

            ' LinkCount equals the five LinkTable rows written for nodes 1 and 2.
            Geometry.UiDefaults.LinkCount = 5

            Geometry.UiDefaults.Factors(1) = 1.0F
            Geometry.UiDefaults.Factors(2) = 1.0F
            Geometry.UiDefaults.Factors(3) = 3.0F
            Geometry.UiDefaults.Factors(4) = 1.0F
            Geometry.UiDefaults.Factors(5) = 2.0F

            ' Column indexes here run up to 10, matching RowCount for this scenario. Nodes 2 and 4
            ' get no cell values.
            _cellValues(1, 3) = 300
            _cellValues(1, 6) = 330
            _cellValues(1, 8) = 250
            _cellValues(1, 10) = 310
            _cellValues(3, 4) = 10
            _cellValues(3, 6) = 10
            _cellValues(3, 9) = 10
            _cellValues(5, 2) = 100
            _cellValues(5, 4) = 420
            _cellValues(5, 8) = 600

            _rowTotals(1) = 60
            _rowTotals(2) = 990
            _rowTotals(3) = 700
            _rowTotals(4) = 900
            _rowTotals(5) = 500

            _bonuses(1) = 10.0F
            _bonuses(2) = 10.0F
            _bonuses(3) = 10.0F
            _bonuses(4) = 10.0F
            _bonuses(5) = 10.0F

            _dispatchState = -1
            ' Only scenario 2 sets _currentPeriod and checks the fixed-range menu item.
            _currentPeriod = 2
            SetMenuItemChecked(GetFixedRangeMenuItem(Me), True)
        End If

        ' This is a separate If rather than another ElseIf. It still cannot run after scenarios 1
        ' or 2, because mode is only reassigned inside this block.
        If mode = 3 Then
            SetTextBoxText(GetNpBox(Me), GetResourceByIndex(44636))
            RowCount = 16
            Geometry.UiDefaults.MaxIndex = 20
            ' LinkCount is set up front here. 22 matches the LinkTable rows 1 to 22 written below.
            Geometry.UiDefaults.LinkCount = 22
            SeriesCount = Geometry.UiDefaults.MaxIndex

            ' Most of these defaults are overwritten by the second loop after Sizes. Of the values
            ' set here, only _balanceValues is left unchanged by later lines.
            For i = 1 To Geometry.UiDefaults.MaxIndex
                _columnTotals(i) = 0
                _initialRates(i) = 100.0F
                _baseRates(i) = 0.1F
                Weights(i) = 0.0F
                Scales(i) = 1.0F
                Marks(i) = 1
                _balanceValues(i) = 0.0F
            Next

            ' From here on, mode is reused as a loop counter and no longer holds the scenario
            ' number. After this loop it is 21. The parameter is ByVal, so the caller's value is
            ' unaffected. Both matrices are zeroed over the whole MaxIndex by RowCount block, 20
            ' by 16 cells.
            For mode = 1 To Geometry.UiDefaults.MaxIndex
                For i = 1 To RowCount
                    _amountMatrix(mode, i) = 0
                    _cellValues(mode, i) = 0
                Next
            Next

            ' Nodes 1 and 2 are the only nodes with ChildCounts 0. Every other node appears in at
            ' least one IncomingLinkTable list.
            Geometry.UiDefaults.ChildCounts(1) = 0
            Geometry.UiDefaults.Durations(1) = 3
            Geometry.UiDefaults.IncomingLinkTable(1, 1) = 3
            Geometry.UiDefaults.IncomingLinkTable(1, 2) = 4
            Geometry.UiDefaults.IncomingLinkTable(1, 3) = 5
            Geometry.UiDefaults.Slots(3, 1) = 1.0F
            Geometry.UiDefaults.LinkTable(1, 1) = 3
            Geometry.UiDefaults.LinkTable(1, 2) = 1
            Geometry.UiDefaults.Slots(4, 1) = 4.0F
            Geometry.UiDefaults.LinkTable(2, 1) = 4
            Geometry.UiDefaults.LinkTable(2, 2) = 1
            Geometry.UiDefaults.Slots(5, 1) = 1.0F
            Geometry.UiDefaults.LinkTable(3, 1) = 5
            Geometry.UiDefaults.LinkTable(3, 2) = 1

            Geometry.UiDefaults.ChildCounts(2) = 0
            Geometry.UiDefaults.Durations(2) = 3
            Geometry.UiDefaults.IncomingLinkTable(2, 1) = 5
            Geometry.UiDefaults.IncomingLinkTable(2, 2) = 6
            Geometry.UiDefaults.IncomingLinkTable(2, 3) = 7
            Geometry.UiDefaults.Slots(5, 2) = 1.0F
            Geometry.UiDefaults.LinkTable(4, 1) = 5
            Geometry.UiDefaults.LinkTable(4, 2) = 2
            Geometry.UiDefaults.Slots(6, 2) = 2.0F
            Geometry.UiDefaults.LinkTable(5, 1) = 6
            Geometry.UiDefaults.LinkTable(5, 2) = 2
            Geometry.UiDefaults.Slots(7, 2) = 1.0F
            Geometry.UiDefaults.LinkTable(6, 1) = 7
            Geometry.UiDefaults.LinkTable(6, 2) = 2

            Geometry.UiDefaults.ChildCounts(3) = 1
            Geometry.UiDefaults.Ranks(3, 1) = 1
            Geometry.UiDefaults.Durations(3) = 1
            Geometry.UiDefaults.IncomingLinkTable(3, 1) = 8
            Geometry.UiDefaults.Slots(8, 3) = 1.0F
            Geometry.UiDefaults.LinkTable(7, 1) = 8
            Geometry.UiDefaults.LinkTable(7, 2) = 3

            Geometry.UiDefaults.ChildCounts(4) = 1
            Geometry.UiDefaults.Ranks(4, 1) = 1
            Geometry.UiDefaults.Durations(4) = 1
            Geometry.UiDefaults.IncomingLinkTable(4, 1) = 9
            Geometry.UiDefaults.Slots(9, 4) = 1.0F
            Geometry.UiDefaults.LinkTable(8, 1) = 9
            Geometry.UiDefaults.LinkTable(8, 2) = 4

            Geometry.UiDefaults.ChildCounts(5) = 2
            Geometry.UiDefaults.Ranks(5, 1) = 1
            Geometry.UiDefaults.Ranks(5, 2) = 2
            Geometry.UiDefaults.Durations(5) = 1
            Geometry.UiDefaults.IncomingLinkTable(5, 1) = 10
            Geometry.UiDefaults.Slots(10, 5) = 1.0F
            Geometry.UiDefaults.LinkTable(9, 1) = 10
            Geometry.UiDefaults.LinkTable(9, 2) = 5

            Geometry.UiDefaults.ChildCounts(6) = 1
            Geometry.UiDefaults.Ranks(6, 1) = 2
            Geometry.UiDefaults.Durations(6) = 1
            Geometry.UiDefaults.IncomingLinkTable(6, 1) = 11
            Geometry.UiDefaults.Slots(11, 6) = 1.0F
            Geometry.UiDefaults.LinkTable(10, 1) = 11
            Geometry.UiDefaults.LinkTable(10, 2) = 6

            ' Node 7 lists 12 and then 11, so links 11 and 12 are (12,7) and (11,7). Node 11
            ' therefore has Ranks 6 and 7, because node 6 also lists 11.
            Geometry.UiDefaults.ChildCounts(7) = 1
            Geometry.UiDefaults.Ranks(7, 1) = 2
            Geometry.UiDefaults.Durations(7) = 2
            Geometry.UiDefaults.IncomingLinkTable(7, 1) = 12
            Geometry.UiDefaults.IncomingLinkTable(7, 2) = 11
            Geometry.UiDefaults.Slots(12, 7) = 1.0F
            Geometry.UiDefaults.LinkTable(11, 1) = 12
            Geometry.UiDefaults.LinkTable(11, 2) = 7
            Geometry.UiDefaults.Slots(11, 7) = 1.0F
            Geometry.UiDefaults.LinkTable(12, 1) = 11
            Geometry.UiDefaults.LinkTable(12, 2) = 7

            Geometry.UiDefaults.ChildCounts(8) = 1
            Geometry.UiDefaults.Ranks(8, 1) = 3
            Geometry.UiDefaults.Durations(8) = 1
            Geometry.UiDefaults.IncomingLinkTable(8, 1) = 13
            Geometry.UiDefaults.Slots(13, 8) = 1.0F
            Geometry.UiDefaults.LinkTable(13, 1) = 13
            Geometry.UiDefaults.LinkTable(13, 2) = 8

            Geometry.UiDefaults.ChildCounts(9) = 1
            Geometry.UiDefaults.Ranks(9, 1) = 4
            Geometry.UiDefaults.Durations(9) = 1
            Geometry.UiDefaults.IncomingLinkTable(9, 1) = 14
            Geometry.UiDefaults.Slots(14, 9) = 1.0F
            Geometry.UiDefaults.LinkTable(14, 1) = 14
            Geometry.UiDefaults.LinkTable(14, 2) = 9

            ' Nodes 9 and 10 both list 14, with different Slots values (1 and 2). They occupy
            ' Slots(14, 9) and Slots(14, 10), so neither overwrites the other.
            Geometry.UiDefaults.ChildCounts(10) = 1
            Geometry.UiDefaults.Ranks(10, 1) = 5
            Geometry.UiDefaults.Durations(10) = 1
            Geometry.UiDefaults.IncomingLinkTable(10, 1) = 14
            Geometry.UiDefaults.Slots(14, 10) = 2.0F
            Geometry.UiDefaults.LinkTable(15, 1) = 14
            Geometry.UiDefaults.LinkTable(15, 2) = 10

            Geometry.UiDefaults.ChildCounts(11) = 2
            Geometry.UiDefaults.Ranks(11, 1) = 6
            Geometry.UiDefaults.Ranks(11, 2) = 7
            Geometry.UiDefaults.Durations(11) = 1
            Geometry.UiDefaults.IncomingLinkTable(11, 1) = 15
            Geometry.UiDefaults.Slots(15, 11) = 3.0F
            Geometry.UiDefaults.LinkTable(16, 1) = 15
            Geometry.UiDefaults.LinkTable(16, 2) = 11

            Geometry.UiDefaults.ChildCounts(12) = 1
            Geometry.UiDefaults.Ranks(12, 1) = 7
            Geometry.UiDefaults.Durations(12) = 1
            Geometry.UiDefaults.IncomingLinkTable(12, 1) = 16
            Geometry.UiDefaults.Slots(16, 12) = 1.0F
            Geometry.UiDefaults.LinkTable(17, 1) = 16
            Geometry.UiDefaults.LinkTable(17, 2) = 12

            Geometry.UiDefaults.ChildCounts(13) = 1
            Geometry.UiDefaults.Ranks(13, 1) = 8
            Geometry.UiDefaults.Durations(13) = 1
            Geometry.UiDefaults.IncomingLinkTable(13, 1) = 17
            Geometry.UiDefaults.Slots(17, 13) = 1.0F
            Geometry.UiDefaults.LinkTable(18, 1) = 17
            Geometry.UiDefaults.LinkTable(18, 2) = 13

            Geometry.UiDefaults.ChildCounts(14) = 2
            Geometry.UiDefaults.Ranks(14, 1) = 9
            Geometry.UiDefaults.Ranks(14, 2) = 10
            Geometry.UiDefaults.Durations(14) = 1
            Geometry.UiDefaults.IncomingLinkTable(14, 1) = 18
            Geometry.UiDefaults.Slots(18, 14) = 1.0F
            Geometry.UiDefaults.LinkTable(19, 1) = 18
            Geometry.UiDefaults.LinkTable(19, 2) = 14

            Geometry.UiDefaults.ChildCounts(15) = 1
            Geometry.UiDefaults.Ranks(15, 1) = 11
            Geometry.UiDefaults.Durations(15) = 2
            Geometry.UiDefaults.IncomingLinkTable(15, 1) = 19
            Geometry.UiDefaults.IncomingLinkTable(15, 2) = 20
            Geometry.UiDefaults.Slots(19, 15) = 1.0F
            Geometry.UiDefaults.LinkTable(20, 1) = 19
            Geometry.UiDefaults.LinkTable(20, 2) = 15
            Geometry.UiDefaults.Slots(20, 15) = 1.0F
            Geometry.UiDefaults.LinkTable(21, 1) = 20
            Geometry.UiDefaults.LinkTable(21, 2) = 15

            Geometry.UiDefaults.ChildCounts(16) = 1
            Geometry.UiDefaults.Ranks(16, 1) = 12
            Geometry.UiDefaults.Durations(16) = 1
            Geometry.UiDefaults.IncomingLinkTable(16, 1) = 20
            Geometry.UiDefaults.Slots(20, 16) = 1.0F
            Geometry.UiDefaults.LinkTable(22, 1) = 20
            Geometry.UiDefaults.LinkTable(22, 2) = 16

            ' Nodes 17 to 20 have Durations 0 and add no links. That is why the link numbering
            ' stops at 22 with node 16.
            Geometry.UiDefaults.ChildCounts(17) = 1
            Geometry.UiDefaults.Ranks(17, 1) = 13
            Geometry.UiDefaults.Durations(17) = 0

            Geometry.UiDefaults.ChildCounts(18) = 1
            Geometry.UiDefaults.Ranks(18, 1) = 14
            Geometry.UiDefaults.Durations(18) = 0

            Geometry.UiDefaults.ChildCounts(19) = 1
            Geometry.UiDefaults.Ranks(19, 1) = 15
            Geometry.UiDefaults.Durations(19) = 0

            ' Ranks entries need not be sorted: node 20 lists 16 before 15.
            Geometry.UiDefaults.ChildCounts(20) = 2
            Geometry.UiDefaults.Ranks(20, 1) = 16
            Geometry.UiDefaults.Ranks(20, 2) = 15
            Geometry.UiDefaults.Durations(20) = 0

            ' In this scenario the first Sizes value takes only the steps 208, 352, 480, 608 and
            ' 736. The second takes 144, 288, 432, 576 and 736, with 448 for node 11.
            Geometry.UiDefaults.Sizes(1, 1) = 352
            Geometry.UiDefaults.Sizes(1, 2) = 144
            Geometry.UiDefaults.Sizes(2, 1) = 608
            Geometry.UiDefaults.Sizes(2, 2) = 144
            Geometry.UiDefaults.Sizes(3, 1) = 208
            Geometry.UiDefaults.Sizes(3, 2) = 288
            Geometry.UiDefaults.Sizes(4, 1) = 352
            Geometry.UiDefaults.Sizes(4, 2) = 288
            Geometry.UiDefaults.Sizes(5, 1) = 480
            Geometry.UiDefaults.Sizes(5, 2) = 288
            Geometry.UiDefaults.Sizes(6, 1) = 608
            Geometry.UiDefaults.Sizes(6, 2) = 288
            Geometry.UiDefaults.Sizes(7, 1) = 736
            Geometry.UiDefaults.Sizes(7, 2) = 288
            Geometry.UiDefaults.Sizes(8, 1) = 208
            Geometry.UiDefaults.Sizes(8, 2) = 432
            Geometry.UiDefaults.Sizes(9, 1) = 352
            Geometry.UiDefaults.Sizes(9, 2) = 432
            Geometry.UiDefaults.Sizes(10, 1) = 480
            Geometry.UiDefaults.Sizes(10, 2) = 432
            Geometry.UiDefaults.Sizes(11, 1) = 608
            Geometry.UiDefaults.Sizes(11, 2) = 448
            Geometry.UiDefaults.Sizes(12, 1) = 736
            Geometry.UiDefaults.Sizes(12, 2) = 432
            Geometry.UiDefaults.Sizes(13, 1) = 208
            Geometry.UiDefaults.Sizes(13, 2) = 576
            Geometry.UiDefaults.Sizes(14, 1) = 352
            Geometry.UiDefaults.Sizes(14, 2) = 576
            Geometry.UiDefaults.Sizes(15, 1) = 608
            Geometry.UiDefaults.Sizes(15, 2) = 576
            Geometry.UiDefaults.Sizes(16, 1) = 736
            Geometry.UiDefaults.Sizes(16, 2) = 576
            Geometry.UiDefaults.Sizes(17, 1) = 208
            Geometry.UiDefaults.Sizes(17, 2) = 736
            Geometry.UiDefaults.Sizes(18, 1) = 352
            Geometry.UiDefaults.Sizes(18, 2) = 736
            Geometry.UiDefaults.Sizes(19, 1) = 608
            Geometry.UiDefaults.Sizes(19, 2) = 736
            Geometry.UiDefaults.Sizes(20, 1) = 736
            Geometry.UiDefaults.Sizes(20, 2) = 736

            ' This second defaults loop replaces the one above. Nodes end with Factors 1, Weights
            ' 10, _accountIds 2 and Marks 1, and _baseRates 1 until the per-node rates below
            ' overwrite them.
            For mode = 1 To Geometry.UiDefaults.MaxIndex
                Geometry.UiDefaults.Factors(mode) = 1.0F
                _columnTotals(mode) = 0
                _initialRates(mode) = 100.0F
                _baseRates(mode) = 1.0F
                Weights(mode) = 10.0F
                Scales(mode) = 1.0F
                _accountIds(mode) = 2
                Marks(mode) = 1
            Next

            ' Factors are zeroed for nodes 1 and 2, the two nodes with no Ranks entries.
            Geometry.UiDefaults.Factors(1) = 0.0F
            Geometry.UiDefaults.Factors(2) = 0.0F

            ' Only nodes 1 and 2 get cell values, in columns 5 to 16. The explicit zeros repeat
            ' what the clearing loop already wrote.
            _cellValues(1, 5) = 10
            _cellValues(1, 6) = 0
            _cellValues(1, 7) = 25
            _cellValues(1, 8) = 10
            _cellValues(1, 9) = 56
            _cellValues(1, 10) = 10
            _cellValues(1, 11) = 32
            _cellValues(1, 12) = 4
            _cellValues(1, 13) = 40
            _cellValues(1, 14) = 10
            _cellValues(1, 15) = 100
            _cellValues(1, 16) = 10
            _cellValues(2, 5) = 0
            _cellValues(2, 6) = 0
            _cellValues(2, 7) = 25
            _cellValues(2, 8) = 0
            _cellValues(2, 9) = 43
            _cellValues(2, 10) = 30
            _cellValues(2, 11) = 0
            _cellValues(2, 12) = 4
            _cellValues(2, 13) = 10
            _cellValues(2, 14) = 0
            _cellValues(2, 15) = 130
            _cellValues(2, 16) = 50

            ' Per-node rates replace the 1.0 default for all 20 nodes.
            _baseRates(1) = 27.0F
            _baseRates(2) = 43.0F
            _baseRates(3) = 4.0F
            _baseRates(4) = 4.0F
            _baseRates(5) = 6.0F
            _baseRates(6) = 11.0F
            _baseRates(7) = 14.0F
            _baseRates(8) = 3.0F
            _baseRates(9) = 3.0F
            _baseRates(10) = 5.0F
            _baseRates(11) = 10.0F
            _baseRates(12) = 3.0F
            _baseRates(13) = 2.0F
            _baseRates(14) = 2.0F
            _baseRates(15) = 3.0F
            _baseRates(16) = 2.0F
            _baseRates(17) = 1.0F
            _baseRates(18) = 1.0F
            _baseRates(19) = 1.0F
            _baseRates(20) = 1.0F

            _bonuses(1) = 10.0F
            _bonuses(2) = 10.0F
            _bonuses(3) = 10.0F
            _bonuses(4) = 10.0F
            _bonuses(5) = 10.0F
            _bonuses(6) = 10.0F
            _bonuses(7) = 10.0F
            _bonuses(8) = 10.0F
            _bonuses(9) = 10.0F
            _bonuses(10) = 10.0F
            _bonuses(11) = 10.0F
            _bonuses(12) = 10.0F
            _bonuses(13) = 10.0F
            _bonuses(14) = 10.0F
            _bonuses(15) = 10.0F
            _bonuses(16) = 10.0F
            _bonuses(17) = 10.0F
            _bonuses(18) = 10.0F
            _bonuses(19) = 10.0F
            _bonuses(20) = 10.0F

            _dispatchState = -1
            ' Only this scenario calls OnFixedRangeClick here, with Nothing for both arguments,
            ' after _dispatchState is reset.
            OnFixedRangeClick(Nothing, Nothing)

            ' These loops run after the handler call, so they replace any Marks the handler left
            ' for nodes 1 to 20. Final marks are 1 for nodes 1 to 10, 2 for 11 to 15 and 3 for 16
            ' to 20.
            For mode = 1 To 10
                Marks(mode) = 1
            Next
            For mode = 11 To 15
                Marks(mode) = 2
            Next
            For mode = 16 To 20
                Marks(mode) = 3
            Next

            ' _amountMatrix is zeroed again after the handler call, so scenario 3 always ends with
            ' an all-zero matrix over its 20 by 16 block.
            For mode = 1 To Geometry.UiDefaults.MaxIndex
                For i = 1 To RowCount
                    _amountMatrix(mode, i) = 0
                Next
            Next
        End If

        ' The result grid is sized to 21 rows and 21 columns in every case, one more than the
        ' largest MaxIndex used here (20).
        SetRowCount(GetGridRows(GetErgebGrid(Me)), 21)
        SetColumnCount(GetGridColumns(GetErgebGrid(Me)), 21)
        ' The second list grid is cut back to a single row.
        SetRowCount(GetGridRows(GetList2Grid(Me)), 1)
        SetControlEnabled(GetActionButton(Me), True)
        ' The action button is always re-enabled, and its caption joins resource text 5418 with
        ' the shared calculate text.
        SetButtonText(GetActionButton(Me), ConcatStrings(GetResourceByIndex(5418), Localization.SharedState.CalculateText))
        ' The grid is filled from the data just loaded.
        PopulateGrid(0)
        ' Column widths are fitted after the grid is populated, so they are measured against the
        ' example's cells rather than the cleared grid.
        FitColumnWidths(Nothing, Nothing)
    End Sub

End Class
End Namespace
