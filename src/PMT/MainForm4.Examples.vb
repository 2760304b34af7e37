' Loads one of six built-in sample problems, chosen by an integer mode, into the form and redraws
' it. LoadExample first resets the run state and labels and suspends redraw of the supply and
' location grids. Then one If block per mode writes a _rowCount by _columnCount value matrix,
' per-row and per-column numbers and, for modes 0 to 3, node data in UiDefaults. A shared tail
' resizes both grids to _columnCount + 4 columns, copies the counts into BaseOffset and ItemCount,
' and rebuilds names and grid contents. It then resumes the grids and draws with NetzBild or Bild,
' depending on Helpers.FlexGridHelpers.ShowNetwork. A mode outside 0 to 5 matches no block, so the
' tail runs on whatever _rowCount and _columnCount hold after the reset calls.
Imports C1.Win.C1FlexGrid
Imports Geometry

Namespace PMT
Partial Public Class MainForm4
    Inherits Form

    ''' <summary>
    ''' Each block writes the same two numbers into the text boxes from GetNaBox and GetNbBox and
    ''' into _rowCount and _columnCount, so the boxes match the fields the tail reads. The blocks
    ''' are separate If statements rather than ElseIf, but each tests a different value of mode, so
    ''' at most one runs.
    ''' </summary>
    Private Sub LoadExample(ByVal mode As Integer)
        ' The step counter, error flag and loaded flag start from 0 and False for the new sample,
        ' before any sample data is written.
        _currentStep = 0
        HasErrors = False
        IsLoaded = False
        AllesLoeschen()
        ' Clears LabelTexts from index 0 over its whole length, so labels from a larger earlier
        ' sample cannot survive above the new sample's MaxIndex.
        ClearArrayRange(UiDefaults.LabelTexts, 0, UiDefaults.LabelTexts.Length)
        ' PopulateGrid is called here with two Nothing arguments, and the method ends with the
        ' same call.
        PopulateGrid(Nothing, Nothing)
        ' Updates are begun on the supply and location grids here and ended near the end with
        ' EndGridUpdate, so the many cell writes in between are batched. Each mode block falls
        ' through to those end calls.
        BeginGridUpdate(GetSupplyGrid(Me))
        BeginGridUpdate(GetLocationGrid(Me))

        ' Mode 0 is a 2 by 2 sample: every matrix entry, ColumnValues entry and ColumnIndices
        ' entry is 1, and both rows get 10 in ColumnWidths2.
        If mode = 0 Then
            SetTextBoxText(GetNaBox(Me), ConvertIntToString(2))
            SetTextBoxText(GetNbBox(Me), ConvertIntToString(2))
            _rowCount = 2
            _columnCount = 2
            ' Row labels go to indices 1 to _rowCount as a localized prefix plus the row number.
            ' Column labels follow at _rowCount + j, so here column 1 lands at index 3.
            For _columnIndex2 = 1 To _rowCount
                UiDefaults.LabelTexts(_columnIndex2) = ConcatStrings(ResolveLocalizedText(5336), _columnIndex2.ToString())
            Next
            For _columnIndex2 = 1 To _columnCount
                UiDefaults.LabelTexts(_rowCount + _columnIndex2) = ConcatStrings(ResolveLocalizedText(29246), _columnIndex2.ToString())
            Next
            ' Mode 0 copies the counts into BaseOffset and ItemCount ahead of the ComputeLayout
            ' call further down in this block. The shared tail writes the same values again.
            BaseOffset = _rowCount
            ItemCount = _columnCount
            _cellValues(1, 1) = 1
            _cellValues(1, 2) = 1
            _cellValues(2, 1) = 1
            _cellValues(2, 2) = 1
            ' ColumnValues and ColumnWidths2 hold one entry per row, and ColumnIndices one entry
            ' per column. Modes 3 and 5 show this plainly: three and ten row entries against four
            ' and fifteen column entries.
            ColumnValues(1) = 1
            ColumnValues(2) = 1
            ColumnIndices(1) = 1
            ColumnIndices(2) = 1
            ColumnWidths2(1) = 10
            ColumnWidths2(2) = 10
            ' MaxIndex is the node count _rowCount + _columnCount, here 2 + 2 = 4. Entries 1 to
            ' MaxIndex of LabelTexts, Categories and Kinds are filled next.
            UiDefaults.MaxIndex = 4
            ' These four fixed localized texts replace the prefix-plus-number labels that the
            ' loops above wrote to indices 1 to 4.
            UiDefaults.LabelTexts(1) = ResolveLocalizedText(268406)
            UiDefaults.LabelTexts(2) = ResolveLocalizedText(268414)
            UiDefaults.LabelTexts(3) = ResolveLocalizedText(268422)
            UiDefaults.LabelTexts(4) = ResolveLocalizedText(88058)
            Categories(1) = 1
            Categories(2) = 1
            Categories(3) = 1
            Categories(4) = 1
            ' Kinds marks the first _rowCount node indices with 0 and the remaining _columnCount
            ' indices with 1. Every mode that sets Kinds keeps this split; here 1 and 2 get 0, and
            ' 3 and 4 get 1.
            UiDefaults.Kinds(1) = 0
            UiDefaults.Kinds(2) = 0
            UiDefaults.Kinds(3) = 1
            UiDefaults.Kinds(4) = 1
            ' Each row is flagged 1. The shared tail sets the same flags for rows 1 to _rowCount
            ' in every mode.
            _flags(1) = 1
            _flags(2) = 1
            ' Mode 0 lays out and draws inside its own block. With ShowNetwork set it calls
            ' GraphDatenErzeugen and then NetzBild. Otherwise it calls NamenAktualisieren, a
            ' second ComputeLayout and Bild. The shared tail then lays out and draws once more.
            ComputeLayout()
            If Helpers.FlexGridHelpers.ShowNetwork Then
                GraphDatenErzeugen()
                NetzBild()
            Else
                NamenAktualisieren()
                ComputeLayout()
                Bild()
            End If
            ' ResetMatrix runs here and again in the shared tail.
            ResetMatrix()
        End If

        ' Mode 1 is a 4 by 5 sample. It has four rows of values, four per-row entries in
        ' ColumnValues and ColumnWidths2, five per-column entries in ColumnIndices, and a full set
        ' of links from row nodes 1 to 4 to column nodes 5 to 9.
        If mode = 1 Then
            SetTextBoxText(GetNaBox(Me), ConvertIntToString(4))
            SetTextBoxText(GetNbBox(Me), ConvertIntToString(5))
            _rowCount = 4
            _columnCount = 5
            ' Same label scheme as mode 0: with 4 rows, column 3 gets index 4 + 3 = 7.
            For _columnIndex2 = 1 To _rowCount
                UiDefaults.LabelTexts(_columnIndex2) = ConcatStrings(ResolveLocalizedText(5336), _columnIndex2.ToString())
            Next
            For _columnIndex2 = 1 To _columnCount
                UiDefaults.LabelTexts(_rowCount + _columnIndex2) = ConcatStrings(ResolveLocalizedText(29246), _columnIndex2.ToString())
            Next
            ' _cellValues(i, j) is the entry for row i and column j. It is read again below when
            ' Slots is filled, so Slots copies the values as they stand at that point.
            _cellValues(1, 1) = 342
            _cellValues(1, 2) = 500
            _cellValues(1, 3) = 612
            _cellValues(1, 4) = 94
            _cellValues(1, 5) = 219
            _cellValues(2, 1) = 119
            _cellValues(2, 2) = 390
            _cellValues(2, 3) = 745
            _cellValues(2, 4) = 324
            _cellValues(2, 5) = 467
            _cellValues(3, 1) = 631
            _cellValues(3, 2) = 687
            _cellValues(3, 3) = 277
            _cellValues(3, 4) = 313
            _cellValues(3, 5) = 145
            _cellValues(4, 1) = 827
            _cellValues(4, 2) = 639
            _cellValues(4, 3) = 195
            _cellValues(4, 4) = 630
            _cellValues(4, 5) = 443
            ColumnValues(1) = 250
            ColumnValues(2) = 350
            ColumnValues(3) = 350
            ColumnValues(4) = 250
            ColumnIndices(1) = 100
            ColumnIndices(2) = 90
            ColumnIndices(3) = 110
            ColumnIndices(4) = 120
            ColumnIndices(5) = 50
            ' ColumnWidths2 holds one entry per row; all four are 50000 in this sample.
            ColumnWidths2(1) = 50000
            ColumnWidths2(2) = 50000
            ColumnWidths2(3) = 50000
            ColumnWidths2(4) = 50000
            ColumnWidths2(5) = 50000
            ' MaxIndex is 4 + 5 = 9. Sizes receives a pair of numbers for each node index from 1
            ' to 9. The same nine pairs open the Sizes table in mode 2, and the first seven of
            ' them make up mode 3's table.
            UiDefaults.MaxIndex = 9
            UiDefaults.Sizes(1, 1) = 112
            UiDefaults.Sizes(1, 2) = 192
            UiDefaults.Sizes(2, 1) = 224
            UiDefaults.Sizes(2, 2) = 64
            UiDefaults.Sizes(3, 1) = 176
            UiDefaults.Sizes(3, 2) = 400
            UiDefaults.Sizes(4, 1) = 496
            UiDefaults.Sizes(4, 2) = 384
            UiDefaults.Sizes(5, 1) = 336
            UiDefaults.Sizes(5, 2) = 16
            UiDefaults.Sizes(6, 1) = 464
            UiDefaults.Sizes(6, 2) = 160
            UiDefaults.Sizes(7, 1) = 384
            UiDefaults.Sizes(7, 2) = 480
            UiDefaults.Sizes(8, 1) = 112
            UiDefaults.Sizes(8, 2) = 288
            UiDefaults.Sizes(9, 1) = 272
            UiDefaults.Sizes(9, 2) = 272
            ' Categories lists the per-row ColumnValues (250, 350, 350, 250) at indices 1 to 4,
            ' followed by the per-column ColumnIndices (100, 90, 110, 120, 50) at indices 5 to 9.
            ' Mode 3 builds the same concatenation by copying from those arrays.
            Categories(1) = 250
            Categories(2) = 350
            Categories(3) = 350
            Categories(4) = 250
            Categories(5) = 100
            Categories(6) = 90
            Categories(7) = 110
            Categories(8) = 120
            Categories(9) = 50
            ' Nine fixed localized texts replace the row and column labels that the loops wrote to
            ' indices 1 to 9.
            UiDefaults.LabelTexts(1) = ResolveLocalizedText(268406)
            UiDefaults.LabelTexts(2) = ResolveLocalizedText(268414)
            UiDefaults.LabelTexts(3) = ResolveLocalizedText(268428)
            UiDefaults.LabelTexts(4) = ResolveLocalizedText(268436)
            UiDefaults.LabelTexts(5) = ResolveLocalizedText(268444)
            UiDefaults.LabelTexts(6) = ResolveLocalizedText(189958)
            UiDefaults.LabelTexts(7) = ResolveLocalizedText(115708)
            UiDefaults.LabelTexts(8) = ResolveLocalizedText(268422)
            UiDefaults.LabelTexts(9) = ResolveLocalizedText(88058)
            ' LinkCount is 4 * 5 = 20, one link per row and column pair. LinkTable(k, 1) is a row
            ' node and LinkTable(k, 2) is a column node, numbered from _rowCount + 1.
            UiDefaults.LinkCount = 20
            ' Slots is indexed by (row, _rowCount + column) and holds _cellValues(row, column).
            ' For example, row 1, column 4 gives Slots(1, 8) = 94. In this mode, the link targets
            ' for rows 1 and 4 are listed out of column order (row 1 ends 9, 8; row 4 runs from 9
            ' down to 5). The Slots indices still follow column order.
            UiDefaults.LinkTable(1, 1) = 1
            UiDefaults.LinkTable(1, 2) = 5
            UiDefaults.Slots(1, 5) = _cellValues(1, 1)
            UiDefaults.LinkTable(2, 1) = 1
            UiDefaults.LinkTable(2, 2) = 6
            UiDefaults.Slots(1, 6) = _cellValues(1, 2)
            UiDefaults.LinkTable(3, 1) = 1
            UiDefaults.LinkTable(3, 2) = 7
            UiDefaults.Slots(1, 7) = _cellValues(1, 3)
            UiDefaults.LinkTable(4, 1) = 1
            UiDefaults.LinkTable(4, 2) = 9
            UiDefaults.Slots(1, 8) = _cellValues(1, 4)
            UiDefaults.LinkTable(5, 1) = 1
            UiDefaults.LinkTable(5, 2) = 8
            UiDefaults.Slots(1, 9) = _cellValues(1, 5)
            UiDefaults.LinkTable(6, 1) = 2
            UiDefaults.LinkTable(6, 2) = 5
            UiDefaults.Slots(2, 5) = _cellValues(2, 1)
            UiDefaults.LinkTable(7, 1) = 2
            UiDefaults.LinkTable(7, 2) = 6
            UiDefaults.Slots(2, 6) = _cellValues(2, 2)
            UiDefaults.LinkTable(8, 1) = 2
            UiDefaults.LinkTable(8, 2) = 7
            UiDefaults.Slots(2, 7) = _cellValues(2, 3)
            UiDefaults.LinkTable(9, 1) = 2
            UiDefaults.LinkTable(9, 2) = 8
            UiDefaults.Slots(2, 8) = _cellValues(2, 4)
            UiDefaults.LinkTable(10, 1) = 2
            UiDefaults.LinkTable(10, 2) = 9
            UiDefaults.Slots(2, 9) = _cellValues(2, 5)
            UiDefaults.LinkTable(11, 1) = 3
            UiDefaults.LinkTable(11, 2) = 5
            UiDefaults.Slots(3, 5) = _cellValues(3, 1)
            UiDefaults.LinkTable(12, 1) = 3
            UiDefaults.LinkTable(12, 2) = 6
            UiDefaults.Slots(3, 6) = _cellValues(3, 2)
            UiDefaults.LinkTable(13, 1) = 3
            UiDefaults.LinkTable(13, 2) = 7
            UiDefaults.Slots(3, 7) = _cellValues(3, 3)
            UiDefaults.LinkTable(14, 1) = 3
            UiDefaults.LinkTable(14, 2) = 8
            UiDefaults.Slots(3, 8) = _cellValues(3, 4)
            UiDefaults.LinkTable(15, 1) = 3
            UiDefaults.LinkTable(15, 2) = 9
            UiDefaults.Slots(3, 9) = _cellValues(3, 5)
            UiDefaults.LinkTable(16, 1) = 4
            UiDefaults.LinkTable(16, 2) = 9
            UiDefaults.Slots(4, 5) = _cellValues(4, 1)
            UiDefaults.LinkTable(17, 1) = 4
            UiDefaults.LinkTable(17, 2) = 8
            UiDefaults.Slots(4, 6) = _cellValues(4, 2)
            UiDefaults.LinkTable(18, 1) = 4
            UiDefaults.LinkTable(18, 2) = 7
            UiDefaults.Slots(4, 7) = _cellValues(4, 3)
            UiDefaults.LinkTable(19, 1) = 4
            UiDefaults.LinkTable(19, 2) = 6
            UiDefaults.Slots(4, 8) = _cellValues(4, 4)
            UiDefaults.LinkTable(20, 1) = 4
            UiDefaults.LinkTable(20, 2) = 5
            UiDefaults.Slots(4, 9) = _cellValues(4, 5)
            ' Ranks(i, k) repeats each row node's link targets in the same order as its LinkTable
            ' entries, so row 1 gives 5, 6, 7, 9, 8 and row 4 gives 9, 8, 7, 6, 5. ChildCounts(i)
            ' holds the number of such targets.
            UiDefaults.Ranks(1, 1) = 5
            UiDefaults.Ranks(1, 2) = 6
            UiDefaults.Ranks(1, 3) = 7
            UiDefaults.Ranks(1, 4) = 9
            UiDefaults.Ranks(1, 5) = 8
            UiDefaults.ChildCounts(1) = 5
            UiDefaults.Ranks(2, 1) = 5
            UiDefaults.Ranks(2, 2) = 6
            UiDefaults.Ranks(2, 3) = 7
            UiDefaults.Ranks(2, 4) = 8
            UiDefaults.Ranks(2, 5) = 9
            UiDefaults.ChildCounts(2) = 5
            UiDefaults.Ranks(3, 1) = 5
            UiDefaults.Ranks(3, 2) = 6
            UiDefaults.Ranks(3, 3) = 7
            UiDefaults.Ranks(3, 4) = 8
            UiDefaults.Ranks(3, 5) = 9
            UiDefaults.ChildCounts(3) = 5
            UiDefaults.Ranks(4, 1) = 9
            UiDefaults.Ranks(4, 2) = 8
            UiDefaults.Ranks(4, 3) = 7
            UiDefaults.Ranks(4, 4) = 6
            UiDefaults.Ranks(4, 5) = 5
            UiDefaults.ChildCounts(4) = 5
            ' Column nodes 5 to 9 have no targets listed in Ranks, so their ChildCounts are 0.
            UiDefaults.ChildCounts(5) = 0
            UiDefaults.ChildCounts(6) = 0
            UiDefaults.ChildCounts(7) = 0
            UiDefaults.ChildCounts(8) = 0
            UiDefaults.ChildCounts(9) = 0
            ' Rows 1 to 4 are kind 0, and columns 5 to 9 are kind 1.
            UiDefaults.Kinds(1) = 0
            UiDefaults.Kinds(2) = 0
            UiDefaults.Kinds(3) = 0
            UiDefaults.Kinds(4) = 0
            UiDefaults.Kinds(5) = 1
            UiDefaults.Kinds(6) = 1
            UiDefaults.Kinds(7) = 1
            UiDefaults.Kinds(8) = 1
            UiDefaults.Kinds(9) = 1
            ' Mode 1 flags its four rows; the tail flags the same rows again.
            _flags(1) = 1
            _flags(2) = 1
            _flags(3) = 1
            _flags(4) = 1
        End If

        ' Mode 2 is a 6 by 6 sample with twelve node indices. Its links are listed row by row in
        ' column order, so link k for row i and column j is k = (i - 1) * 6 + j. For example, row
        ' 3, column 2 gives link 14 from node 3 to node 8, with Slots(3, 8) = 687.
        If mode = 2 Then
            SetTextBoxText(GetNaBox(Me), ConvertIntToString(6))
            SetTextBoxText(GetNbBox(Me), ConvertIntToString(6))
            _rowCount = 6
            _columnCount = 6
            ' Row labels occupy indices 1 to 6 and column labels indices 7 to 12. This block does
            ' not overwrite them with fixed texts as modes 0 and 1 do.
            For _columnIndex2 = 1 To _rowCount
                UiDefaults.LabelTexts(_columnIndex2) = ConcatStrings(ResolveLocalizedText(5336), _columnIndex2.ToString())
            Next
            For _columnIndex2 = 1 To _columnCount
                UiDefaults.LabelTexts(_rowCount + _columnIndex2) = ConcatStrings(ResolveLocalizedText(29246), _columnIndex2.ToString())
            Next
            _cellValues(1, 1) = 342
            _cellValues(1, 2) = 500
            _cellValues(1, 3) = 612
            _cellValues(1, 4) = 94
            _cellValues(1, 5) = 219
            _cellValues(1, 6) = 165
            _cellValues(2, 1) = 119
            _cellValues(2, 2) = 390
            _cellValues(2, 3) = 745
            _cellValues(2, 4) = 324
            _cellValues(2, 5) = 467
            _cellValues(2, 6) = 281
            _cellValues(3, 1) = 631
            _cellValues(3, 2) = 687
            _cellValues(3, 3) = 277
            _cellValues(3, 4) = 313
            _cellValues(3, 5) = 145
            _cellValues(3, 6) = 323
            _cellValues(4, 1) = 827
            _cellValues(4, 2) = 639
            _cellValues(4, 3) = 195
            _cellValues(4, 4) = 630
            _cellValues(4, 5) = 443
            _cellValues(4, 6) = 489
            _cellValues(5, 1) = 526
            _cellValues(5, 2) = 470
            _cellValues(5, 3) = 273
            _cellValues(5, 4) = 325
            _cellValues(5, 5) = 116
            _cellValues(5, 6) = 223
            _cellValues(6, 1) = 607
            _cellValues(6, 2) = 431
            _cellValues(6, 3) = 162
            _cellValues(6, 4) = 432
            _cellValues(6, 5) = 223
            _cellValues(6, 6) = 304
            ' All six per-row ColumnValues are 900, and all six ColumnWidths2 entries are 20000.
            ColumnValues(1) = 900
            ColumnValues(2) = 900
            ColumnValues(3) = 900
            ColumnValues(4) = 900
            ColumnValues(5) = 900
            ColumnValues(6) = 900
            ColumnIndices(1) = 100
            ColumnIndices(2) = 90
            ColumnIndices(3) = 110
            ColumnIndices(4) = 120
            ColumnIndices(5) = 50
            ColumnIndices(6) = 40
            ColumnWidths2(1) = 20000
            ColumnWidths2(2) = 20000
            ColumnWidths2(3) = 20000
            ColumnWidths2(4) = 20000
            ColumnWidths2(5) = 20000
            ColumnWidths2(6) = 20000
            ' MaxIndex is 6 + 6 = 12. The first nine Sizes pairs equal those of mode 1, and three
            ' more pairs cover node indices 10 to 12.
            UiDefaults.MaxIndex = 12
            UiDefaults.Sizes(1, 1) = 112
            UiDefaults.Sizes(1, 2) = 192
            UiDefaults.Sizes(2, 1) = 224
            UiDefaults.Sizes(2, 2) = 64
            UiDefaults.Sizes(3, 1) = 176
            UiDefaults.Sizes(3, 2) = 400
            UiDefaults.Sizes(4, 1) = 496
            UiDefaults.Sizes(4, 2) = 384
            UiDefaults.Sizes(5, 1) = 336
            UiDefaults.Sizes(5, 2) = 16
            UiDefaults.Sizes(6, 1) = 464
            UiDefaults.Sizes(6, 2) = 160
            UiDefaults.Sizes(7, 1) = 384
            UiDefaults.Sizes(7, 2) = 480
            UiDefaults.Sizes(8, 1) = 112
            UiDefaults.Sizes(8, 2) = 288
            UiDefaults.Sizes(9, 1) = 272
            UiDefaults.Sizes(9, 2) = 272
            UiDefaults.Sizes(10, 1) = 64
            UiDefaults.Sizes(10, 2) = 96
            UiDefaults.Sizes(11, 1) = 736
            UiDefaults.Sizes(11, 2) = 336
            UiDefaults.Sizes(12, 1) = 704
            UiDefaults.Sizes(12, 2) = 64
            ' Categories 1 to 6 repeat the per-row ColumnValues (900 each), and 7 to 12 repeat the
            ' per-column ColumnIndices (100, 90, 110, 120, 50, 40).
            Categories(1) = 900
            Categories(2) = 900
            Categories(3) = 900
            Categories(4) = 900
            Categories(5) = 900
            Categories(6) = 900
            Categories(7) = 100
            Categories(8) = 90
            Categories(9) = 110
            Categories(10) = 120
            Categories(11) = 50
            Categories(12) = 40
            ' LinkCount is 6 * 6 = 36. Each LinkTable row pairs a row node 1 to 6 with a column
            ' node 7 to 12.
            UiDefaults.LinkCount = 36
            UiDefaults.LinkTable(1, 1) = 1
            UiDefaults.LinkTable(1, 2) = 7
            UiDefaults.Slots(1, 7) = _cellValues(1, 1)
            UiDefaults.LinkTable(2, 1) = 1
            UiDefaults.LinkTable(2, 2) = 8
            UiDefaults.Slots(1, 8) = _cellValues(1, 2)
            UiDefaults.LinkTable(3, 1) = 1
            UiDefaults.LinkTable(3, 2) = 9
            UiDefaults.Slots(1, 9) = _cellValues(1, 3)
            UiDefaults.LinkTable(4, 1) = 1
            UiDefaults.LinkTable(4, 2) = 10
            UiDefaults.Slots(1, 10) = _cellValues(1, 4)
            UiDefaults.LinkTable(5, 1) = 1
            UiDefaults.LinkTable(5, 2) = 11
            UiDefaults.Slots(1, 11) = _cellValues(1, 5)
            UiDefaults.LinkTable(6, 1) = 1
            UiDefaults.LinkTable(6, 2) = 12
            UiDefaults.Slots(1, 12) = _cellValues(1, 6)
            UiDefaults.LinkTable(7, 1) = 2
            UiDefaults.LinkTable(7, 2) = 7
            UiDefaults.Slots(2, 7) = _cellValues(2, 1)
            UiDefaults.LinkTable(8, 1) = 2
            UiDefaults.LinkTable(8, 2) = 8
            UiDefaults.Slots(2, 8) = _cellValues(2, 2)
            UiDefaults.LinkTable(9, 1) = 2
            UiDefaults.LinkTable(9, 2) = 9
            UiDefaults.Slots(2, 9) = _cellValues(2, 3)
            UiDefaults.LinkTable(10, 1) = 2
            UiDefaults.LinkTable(10, 2) = 10
            UiDefaults.Slots(2, 10) = _cellValues(2, 4)
            UiDefaults.LinkTable(11, 1) = 2
            UiDefaults.LinkTable(11, 2) = 11
            UiDefaults.Slots(2, 11) = _cellValues(2, 5)
            UiDefaults.LinkTable(12, 1) = 2
            UiDefaults.LinkTable(12, 2) = 12
            UiDefaults.Slots(2, 12) = _cellValues(2, 6)
            UiDefaults.LinkTable(13, 1) = 3
            UiDefaults.LinkTable(13, 2) = 7
            UiDefaults.Slots(3, 7) = _cellValues(3, 1)
            UiDefaults.LinkTable(14, 1) = 3
            UiDefaults.LinkTable(14, 2) = 8
            UiDefaults.Slots(3, 8) = _cellValues(3, 2)
            UiDefaults.LinkTable(15, 1) = 3
            UiDefaults.LinkTable(15, 2) = 9
            UiDefaults.Slots(3, 9) = _cellValues(3, 3)
            UiDefaults.LinkTable(16, 1) = 3
            UiDefaults.LinkTable(16, 2) = 10
            UiDefaults.Slots(3, 10) = _cellValues(3, 4)
            UiDefaults.LinkTable(17, 1) = 3
            UiDefaults.LinkTable(17, 2) = 11
            UiDefaults.Slots(3, 11) = _cellValues(3, 5)
            UiDefaults.LinkTable(18, 1) = 3
            UiDefaults.LinkTable(18, 2) = 12
            UiDefaults.Slots(3, 12) = _cellValues(3, 6)
            UiDefaults.LinkTable(19, 1) = 4
            UiDefaults.LinkTable(19, 2) = 7
            UiDefaults.Slots(4, 7) = _cellValues(4, 1)
            UiDefaults.LinkTable(20, 1) = 4
            UiDefaults.LinkTable(20, 2) = 8
            UiDefaults.Slots(4, 8) = _cellValues(4, 2)
            UiDefaults.LinkTable(21, 1) = 4
            UiDefaults.LinkTable(21, 2) = 9
            UiDefaults.Slots(4, 9) = _cellValues(4, 3)
            UiDefaults.LinkTable(22, 1) = 4
            UiDefaults.LinkTable(22, 2) = 10
            UiDefaults.Slots(4, 10) = _cellValues(4, 4)
            UiDefaults.LinkTable(23, 1) = 4
            UiDefaults.LinkTable(23, 2) = 11
            UiDefaults.Slots(4, 11) = _cellValues(4, 5)
            UiDefaults.LinkTable(24, 1) = 4
            UiDefaults.LinkTable(24, 2) = 12
            UiDefaults.Slots(4, 12) = _cellValues(4, 6)
            UiDefaults.LinkTable(25, 1) = 5
            UiDefaults.LinkTable(25, 2) = 7
            UiDefaults.Slots(5, 7) = _cellValues(5, 1)
            UiDefaults.LinkTable(26, 1) = 5
            UiDefaults.LinkTable(26, 2) = 8
            UiDefaults.Slots(5, 8) = _cellValues(5, 2)
            UiDefaults.LinkTable(27, 1) = 5
            UiDefaults.LinkTable(27, 2) = 9
            UiDefaults.Slots(5, 9) = _cellValues(5, 3)
            UiDefaults.LinkTable(28, 1) = 5
            UiDefaults.LinkTable(28, 2) = 10
            UiDefaults.Slots(5, 10) = _cellValues(5, 4)
            UiDefaults.LinkTable(29, 1) = 5
            UiDefaults.LinkTable(29, 2) = 11
            UiDefaults.Slots(5, 11) = _cellValues(5, 5)
            UiDefaults.LinkTable(30, 1) = 5
            UiDefaults.LinkTable(30, 2) = 12
            UiDefaults.Slots(5, 12) = _cellValues(5, 6)
            UiDefaults.LinkTable(31, 1) = 6
            UiDefaults.LinkTable(31, 2) = 7
            UiDefaults.Slots(6, 7) = _cellValues(6, 1)
            UiDefaults.LinkTable(32, 1) = 6
            UiDefaults.LinkTable(32, 2) = 8
            UiDefaults.Slots(6, 8) = _cellValues(6, 2)
            UiDefaults.LinkTable(33, 1) = 6
            UiDefaults.LinkTable(33, 2) = 9
            UiDefaults.Slots(6, 9) = _cellValues(6, 3)
            UiDefaults.LinkTable(34, 1) = 6
            UiDefaults.LinkTable(34, 2) = 10
            UiDefaults.Slots(6, 10) = _cellValues(6, 4)
            UiDefaults.LinkTable(35, 1) = 6
            UiDefaults.LinkTable(35, 2) = 11
            UiDefaults.Slots(6, 11) = _cellValues(6, 5)
            UiDefaults.LinkTable(36, 1) = 6
            UiDefaults.LinkTable(36, 2) = 12
            UiDefaults.Slots(6, 12) = _cellValues(6, 6)
            ' Every row node lists the same six targets, 7 to 12, in column order, with
            ' ChildCounts of 6. Column nodes 7 to 12 get ChildCounts of 0.
            UiDefaults.Ranks(1, 1) = 7
            UiDefaults.Ranks(1, 2) = 8
            UiDefaults.Ranks(1, 3) = 9
            UiDefaults.Ranks(1, 4) = 10
            UiDefaults.Ranks(1, 5) = 11
            UiDefaults.Ranks(1, 6) = 12
            UiDefaults.ChildCounts(1) = 6
            UiDefaults.Ranks(2, 1) = 7
            UiDefaults.Ranks(2, 2) = 8
            UiDefaults.Ranks(2, 3) = 9
            UiDefaults.Ranks(2, 4) = 10
            UiDefaults.Ranks(2, 5) = 11
            UiDefaults.Ranks(2, 6) = 12
            UiDefaults.ChildCounts(2) = 6
            UiDefaults.Ranks(3, 1) = 7
            UiDefaults.Ranks(3, 2) = 8
            UiDefaults.Ranks(3, 3) = 9
            UiDefaults.Ranks(3, 4) = 10
            UiDefaults.Ranks(3, 5) = 11
            UiDefaults.Ranks(3, 6) = 12
            UiDefaults.ChildCounts(3) = 6
            UiDefaults.Ranks(4, 1) = 7
            UiDefaults.Ranks(4, 2) = 8
            UiDefaults.Ranks(4, 3) = 9
            UiDefaults.Ranks(4, 4) = 10
            UiDefaults.Ranks(4, 5) = 11
            UiDefaults.Ranks(4, 6) = 12
            UiDefaults.ChildCounts(4) = 6
            UiDefaults.Ranks(5, 1) = 7
            UiDefaults.Ranks(5, 2) = 8
            UiDefaults.Ranks(5, 3) = 9
            UiDefaults.Ranks(5, 4) = 10
            UiDefaults.Ranks(5, 5) = 11
            UiDefaults.Ranks(5, 6) = 12
            UiDefaults.ChildCounts(5) = 6
            UiDefaults.Ranks(6, 1) = 7
            UiDefaults.Ranks(6, 2) = 8
            UiDefaults.Ranks(6, 3) = 9
            UiDefaults.Ranks(6, 4) = 10
            UiDefaults.Ranks(6, 5) = 11
            UiDefaults.Ranks(6, 6) = 12
            UiDefaults.ChildCounts(6) = 6
            UiDefaults.ChildCounts(7) = 0
            UiDefaults.ChildCounts(8) = 0
            UiDefaults.ChildCounts(9) = 0
            UiDefaults.ChildCounts(10) = 0
            UiDefaults.ChildCounts(11) = 0
            UiDefaults.ChildCounts(12) = 0
            ' Rows 1 to 6 are kind 0, and columns 7 to 12 are kind 1.
            UiDefaults.Kinds(1) = 0
            UiDefaults.Kinds(2) = 0
            UiDefaults.Kinds(3) = 0
            UiDefaults.Kinds(4) = 0
            UiDefaults.Kinds(5) = 0
            UiDefaults.Kinds(6) = 0
            UiDefaults.Kinds(7) = 1
            UiDefaults.Kinds(8) = 1
            UiDefaults.Kinds(9) = 1
            UiDefaults.Kinds(10) = 1
            UiDefaults.Kinds(11) = 1
            UiDefaults.Kinds(12) = 1
        End If

        ' Mode 3 is a 3 by 4 sample. Rows are node indices 1 to 3 and columns are node indices 4
        ' to 7.
        If mode = 3 Then
            SetTextBoxText(GetNaBox(Me), ConvertIntToString(3))
            SetTextBoxText(GetNbBox(Me), ConvertIntToString(4))
            _rowCount = 3
            _columnCount = 4
            For _columnIndex2 = 1 To _rowCount
                UiDefaults.LabelTexts(_columnIndex2) = ConcatStrings(ResolveLocalizedText(5336), _columnIndex2.ToString())
            Next
            For _columnIndex2 = 1 To _columnCount
                UiDefaults.LabelTexts(_rowCount + _columnIndex2) = ConcatStrings(ResolveLocalizedText(29246), _columnIndex2.ToString())
            Next
            ' The matrix has 3 * 4 = 12 entries, one per link written below.
            _cellValues(1, 1) = 104
            _cellValues(1, 2) = 285
            _cellValues(1, 3) = 485
            _cellValues(1, 4) = 679
            _cellValues(2, 1) = 475
            _cellValues(2, 2) = 533
            _cellValues(2, 3) = 536
            _cellValues(2, 4) = 438
            _cellValues(3, 1) = 872
            _cellValues(3, 2) = 587
            _cellValues(3, 3) = 494
            _cellValues(3, 4) = 221
            ' Three per-row ColumnValues (15, 10, 20), four per-column ColumnIndices (6, 5, 8, 6),
            ' and three per-row ColumnWidths2 (3000, 2000, 4000).
            ColumnValues(1) = 15
            ColumnValues(2) = 10
            ColumnValues(3) = 20
            ColumnIndices(1) = 6
            ColumnIndices(2) = 5
            ColumnIndices(3) = 8
            ColumnIndices(4) = 6
            ColumnWidths2(1) = 3000
            ColumnWidths2(2) = 2000
            ColumnWidths2(3) = 4000
            ' MaxIndex is 3 + 4 = 7. The seven Sizes pairs are the first seven used by modes 1 and
            ' 2.
            UiDefaults.MaxIndex = 7
            UiDefaults.Sizes(1, 1) = 112
            UiDefaults.Sizes(1, 2) = 192
            UiDefaults.Sizes(2, 1) = 224
            UiDefaults.Sizes(2, 2) = 64
            UiDefaults.Sizes(3, 1) = 176
            UiDefaults.Sizes(3, 2) = 400
            UiDefaults.Sizes(4, 1) = 496
            UiDefaults.Sizes(4, 2) = 384
            UiDefaults.Sizes(5, 1) = 336
            UiDefaults.Sizes(5, 2) = 16
            UiDefaults.Sizes(6, 1) = 464
            UiDefaults.Sizes(6, 2) = 160
            UiDefaults.Sizes(7, 1) = 384
            UiDefaults.Sizes(7, 2) = 480
            ' Categories is copied from ColumnValues and ColumnIndices rather than written as
            ' literals, giving 15, 10, 20, 6, 5, 8, 6. Changing those arrays above therefore
            ' changes Categories too.
            Categories(1) = ColumnValues(1)
            Categories(2) = ColumnValues(2)
            Categories(3) = ColumnValues(3)
            Categories(4) = ColumnIndices(1)
            Categories(5) = ColumnIndices(2)
            Categories(6) = ColumnIndices(3)
            Categories(7) = ColumnIndices(4)
            ' LinkCount is 3 * 4 = 12, with link k = (i - 1) * 4 + j. For example, row 2, column 3
            ' gives link 7 from node 2 to node 6, with Slots(2, 6) = 536.
            UiDefaults.LinkCount = 12
            UiDefaults.LinkTable(1, 1) = 1
            UiDefaults.LinkTable(1, 2) = 4
            UiDefaults.Slots(1, 4) = _cellValues(1, 1)
            UiDefaults.LinkTable(2, 1) = 1
            UiDefaults.LinkTable(2, 2) = 5
            UiDefaults.Slots(1, 5) = _cellValues(1, 2)
            UiDefaults.LinkTable(3, 1) = 1
            UiDefaults.LinkTable(3, 2) = 6
            UiDefaults.Slots(1, 6) = _cellValues(1, 3)
            UiDefaults.LinkTable(4, 1) = 1
            UiDefaults.LinkTable(4, 2) = 7
            UiDefaults.Slots(1, 7) = _cellValues(1, 4)
            UiDefaults.LinkTable(5, 1) = 2
            UiDefaults.LinkTable(5, 2) = 4
            UiDefaults.Slots(2, 4) = _cellValues(2, 1)
            UiDefaults.LinkTable(6, 1) = 2
            UiDefaults.LinkTable(6, 2) = 5
            UiDefaults.Slots(2, 5) = _cellValues(2, 2)
            UiDefaults.LinkTable(7, 1) = 2
            UiDefaults.LinkTable(7, 2) = 6
            UiDefaults.Slots(2, 6) = _cellValues(2, 3)
            UiDefaults.LinkTable(8, 1) = 2
            UiDefaults.LinkTable(8, 2) = 7
            UiDefaults.Slots(2, 7) = _cellValues(2, 4)
            UiDefaults.LinkTable(9, 1) = 3
            UiDefaults.LinkTable(9, 2) = 4
            UiDefaults.Slots(3, 4) = _cellValues(3, 1)
            UiDefaults.LinkTable(10, 1) = 3
            UiDefaults.LinkTable(10, 2) = 5
            UiDefaults.Slots(3, 5) = _cellValues(3, 2)
            UiDefaults.LinkTable(11, 1) = 3
            UiDefaults.LinkTable(11, 2) = 6
            UiDefaults.Slots(3, 6) = _cellValues(3, 3)
            UiDefaults.LinkTable(12, 1) = 3
            UiDefaults.LinkTable(12, 2) = 7
            UiDefaults.Slots(3, 7) = _cellValues(3, 4)
            ' Each row node lists targets 4 to 7 in column order with ChildCounts of 4. Column
            ' nodes 4 to 7 get 0.
            UiDefaults.Ranks(1, 1) = 4
            UiDefaults.Ranks(1, 2) = 5
            UiDefaults.Ranks(1, 3) = 6
            UiDefaults.Ranks(1, 4) = 7
            UiDefaults.ChildCounts(1) = 4
            UiDefaults.Ranks(2, 1) = 4
            UiDefaults.Ranks(2, 2) = 5
            UiDefaults.Ranks(2, 3) = 6
            UiDefaults.Ranks(2, 4) = 7
            UiDefaults.ChildCounts(2) = 4
            UiDefaults.Ranks(3, 1) = 4
            UiDefaults.Ranks(3, 2) = 5
            UiDefaults.Ranks(3, 3) = 6
            UiDefaults.Ranks(3, 4) = 7
            UiDefaults.ChildCounts(3) = 4
            UiDefaults.ChildCounts(4) = 0
            UiDefaults.ChildCounts(5) = 0
            UiDefaults.ChildCounts(6) = 0
            UiDefaults.ChildCounts(7) = 0
            ' Rows 1 to 3 are kind 0, and columns 4 to 7 are kind 1.
            UiDefaults.Kinds(1) = 0
            UiDefaults.Kinds(2) = 0
            UiDefaults.Kinds(3) = 0
            UiDefaults.Kinds(4) = 1
            UiDefaults.Kinds(5) = 1
            UiDefaults.Kinds(6) = 1
            UiDefaults.Kinds(7) = 1
            For _columnIndex2 = 1 To _rowCount
                UiDefaults.LabelTexts(_columnIndex2) = ConcatStrings(ResolveLocalizedText(5336), _columnIndex2.ToString())
            Next
            For _columnIndex2 = 1 To _columnCount
                UiDefaults.LabelTexts(_rowCount + _columnIndex2) = ConcatStrings(ResolveLocalizedText(29246), _columnIndex2.ToString())
            Next
        End If

        ' Mode 4 is a 4 by 4 sample. It sets the text boxes, the counts, _cellValues,
        ' ColumnValues, ColumnIndices and ColumnWidths2, and writes no labels, Sizes, links, Ranks
        ' or Kinds in this method.
        If mode = 4 Then
            SetTextBoxText(GetNaBox(Me), ConvertIntToString(4))
            SetTextBoxText(GetNbBox(Me), ConvertIntToString(4))
            _rowCount = 4
            _columnCount = 4
            ' Sixteen matrix entries, one per row and column pair.
            _cellValues(1, 1) = 661
            _cellValues(1, 2) = 344
            _cellValues(1, 3) = 608
            _cellValues(1, 4) = 489
            _cellValues(2, 1) = 379
            _cellValues(2, 2) = 143
            _cellValues(2, 3) = 391
            _cellValues(2, 4) = 520
            _cellValues(3, 1) = 356
            _cellValues(3, 2) = 132
            _cellValues(3, 3) = 241
            _cellValues(3, 4) = 266
            _cellValues(4, 1) = 515
            _cellValues(4, 2) = 233
            _cellValues(4, 3) = 398
            _cellValues(4, 4) = 214
            ' All four per-row ColumnValues are 500, and all four per-row ColumnWidths2 are 500.
            ColumnValues(1) = 500
            ColumnValues(2) = 500
            ColumnValues(3) = 500
            ColumnValues(4) = 500
            ColumnIndices(1) = 300
            ColumnIndices(2) = 400
            ColumnIndices(3) = 550
            ColumnIndices(4) = 250
            ColumnIndices(5) = 200
            ColumnWidths2(1) = 500
            ColumnWidths2(2) = 500
            ColumnWidths2(3) = 500
            ColumnWidths2(4) = 500
        End If

        ' Mode 5 is the largest sample, 10 rows by 15 columns. _cellValues must therefore accept
        ' indices up to (10, 15), ColumnValues and ColumnWidths2 up to 10, and ColumnIndices up to
        ' 15. Like mode 4, it writes no UiDefaults node data here.
        If mode = 5 Then
            SetTextBoxText(GetNaBox(Me), ConvertIntToString(10))
            SetTextBoxText(GetNbBox(Me), ConvertIntToString(15))
            _rowCount = 10
            _columnCount = 15
            ' 150 matrix entries are written row by row. The last one, _cellValues(10, 15), is 0.
            _cellValues(1, 1) = 858
            _cellValues(1, 2) = 1824
            _cellValues(1, 3) = 1074
            _cellValues(1, 4) = 210
            _cellValues(1, 5) = 1494
            _cellValues(1, 6) = 457
            _cellValues(1, 7) = 2407
            _cellValues(1, 8) = 1770
            _cellValues(1, 9) = 1988
            _cellValues(1, 10) = 516
            _cellValues(1, 11) = 2331
            _cellValues(1, 12) = 1432
            _cellValues(1, 13) = 674
            _cellValues(1, 14) = 1905
            _cellValues(1, 15) = 1176
            _cellValues(2, 1) = 2753
            _cellValues(2, 2) = 1242
            _cellValues(2, 3) = 3111
            _cellValues(2, 4) = 3109
            _cellValues(2, 5) = 2259
            _cellValues(2, 6) = 2623
            _cellValues(2, 7) = 4694
            _cellValues(2, 8) = 4007
            _cellValues(2, 9) = 1200
            _cellValues(2, 10) = 3009
            _cellValues(2, 11) = 4514
            _cellValues(2, 12) = 3522
            _cellValues(2, 13) = 2459
            _cellValues(2, 14) = 3935
            _cellValues(2, 15) = 1890
            _cellValues(3, 1) = 1075
            _cellValues(3, 2) = 2131
            _cellValues(3, 3) = 637
            _cellValues(3, 4) = 1382
            _cellValues(3, 5) = 1189
            _cellValues(3, 6) = 1421
            _cellValues(3, 7) = 1277
            _cellValues(3, 8) = 640
            _cellValues(3, 9) = 1683
            _cellValues(3, 10) = 1086
            _cellValues(3, 11) = 1147
            _cellValues(3, 12) = 2740
            _cellValues(3, 13) = 1328
            _cellValues(3, 14) = 3214
            _cellValues(3, 15) = 1980
            _cellValues(4, 1) = 871
            _cellValues(4, 2) = 1271
            _cellValues(4, 3) = 1611
            _cellValues(4, 4) = 671
            _cellValues(4, 5) = 1194
            _cellValues(4, 6) = 564
            _cellValues(4, 7) = 2989
            _cellValues(4, 8) = 2352
            _cellValues(4, 9) = 1688
            _cellValues(4, 10) = 1098
            _cellValues(4, 11) = 2913
            _cellValues(4, 12) = 949
            _cellValues(4, 13) = 652
            _cellValues(4, 14) = 1422
            _cellValues(4, 15) = 655
            _cellValues(5, 1) = 1571
            _cellValues(5, 2) = 2781
            _cellValues(5, 3) = 1639
            _cellValues(5, 4) = 946
            _cellValues(5, 5) = 2241
            _cellValues(5, 6) = 1401
            _cellValues(5, 7) = 2972
            _cellValues(5, 8) = 2335
            _cellValues(5, 9) = 2735
            _cellValues(5, 10) = 1081
            _cellValues(5, 11) = 2896
            _cellValues(5, 12) = 2619
            _cellValues(5, 13) = 1585
            _cellValues(5, 14) = 1000
            _cellValues(5, 15) = 2133
            _cellValues(6, 1) = 1943
            _cellValues(6, 2) = 2375
            _cellValues(6, 3) = 2662
            _cellValues(6, 4) = 1846
            _cellValues(6, 5) = 2585
            _cellValues(6, 6) = 1625
            _cellValues(6, 7) = 3995
            _cellValues(6, 8) = 3358
            _cellValues(6, 9) = 3079
            _cellValues(6, 10) = 2104
            _cellValues(6, 11) = 3924
            _cellValues(6, 12) = 655
            _cellValues(6, 13) = 1807
            _cellValues(6, 14) = 1164
            _cellValues(6, 15) = 1727
            _cellValues(7, 1) = 743
            _cellValues(7, 2) = 1743
            _cellValues(7, 3) = 1074
            _cellValues(7, 4) = 210
            _cellValues(7, 5) = 537
            _cellValues(7, 6) = 1022
            _cellValues(7, 7) = 1829
            _cellValues(7, 8) = 1192
            _cellValues(7, 9) = 1131
            _cellValues(7, 10) = 771
            _cellValues(7, 11) = 1699
            _cellValues(7, 12) = 2425
            _cellValues(7, 13) = 949
            _cellValues(7, 14) = 2899
            _cellValues(7, 15) = 1428
            _cellValues(8, 1) = 1929
            _cellValues(8, 2) = 2252
            _cellValues(8, 3) = 2573
            _cellValues(8, 4) = 2556
            _cellValues(8, 5) = 1236
            _cellValues(8, 6) = 2266
            _cellValues(8, 7) = 3695
            _cellValues(8, 8) = 3058
            _cellValues(8, 9) = 7358
            _cellValues(8, 10) = 2389
            _cellValues(8, 11) = 3565
            _cellValues(8, 12) = 3659
            _cellValues(8, 13) = 2116
            _cellValues(8, 14) = 4132
            _cellValues(8, 15) = 2101
            _cellValues(9, 1) = 1430
            _cellValues(9, 2) = 1068
            _cellValues(9, 3) = 2325
            _cellValues(9, 4) = 1432
            _cellValues(9, 5) = 1571
            _cellValues(9, 6) = 962
            _cellValues(9, 7) = 3658
            _cellValues(9, 8) = 3035
            _cellValues(9, 9) = 2065
            _cellValues(9, 10) = 1614
            _cellValues(9, 11) = 3542
            _cellValues(9, 12) = 700
            _cellValues(9, 13) = 1131
            _cellValues(9, 14) = 1963
            _cellValues(9, 15) = 698
            _cellValues(10, 1) = 856
            _cellValues(10, 2) = 648
            _cellValues(10, 3) = 1772
            _cellValues(10, 4) = 1205
            _cellValues(10, 5) = 872
            _cellValues(10, 6) = 723
            _cellValues(10, 7) = 3105
            _cellValues(10, 8) = 2468
            _cellValues(10, 9) = 1366
            _cellValues(10, 10) = 1307
            _cellValues(10, 11) = 3029
            _cellValues(10, 12) = 2075
            _cellValues(10, 13) = 666
            _cellValues(10, 14) = 2045
            _cellValues(10, 15) = 0
            ' Ten per-row ColumnValues, one for each of the 10 rows.
            ColumnValues(1) = 410
            ColumnValues(2) = 130
            ColumnValues(3) = 110
            ColumnValues(4) = 430
            ColumnValues(5) = 410
            ColumnValues(6) = 430
            ColumnValues(7) = 210
            ColumnValues(8) = 230
            ColumnValues(9) = 140
            ColumnValues(10) = 230
            ' Fifteen per-column ColumnIndices, one for each of the 15 columns.
            ColumnIndices(1) = 60
            ColumnIndices(2) = 80
            ColumnIndices(3) = 100
            ColumnIndices(4) = 200
            ColumnIndices(5) = 70
            ColumnIndices(6) = 40
            ColumnIndices(7) = 40
            ColumnIndices(8) = 50
            ColumnIndices(9) = 60
            ColumnIndices(10) = 130
            ColumnIndices(11) = 30
            ColumnIndices(12) = 90
            ColumnIndices(13) = 30
            ColumnIndices(14) = 80
            ColumnIndices(15) = 140
            ' Ten per-row ColumnWidths2 entries, mostly 10000 or 20000, with 2000 and 5000 for
            ' rows 8 and 9.
            ColumnWidths2(1) = 10000
            ColumnWidths2(2) = 20000
            ColumnWidths2(3) = 10000
            ColumnWidths2(4) = 10000
            ColumnWidths2(5) = 20000
            ColumnWidths2(6) = 10000
            ColumnWidths2(7) = 10000
            ColumnWidths2(8) = 2000
            ColumnWidths2(9) = 5000
            ColumnWidths2(10) = 10000
            ' TotalColumnCount is set only in this mode, to 15 + 4 = 19. That is the same width
            ' the tail gives both grids.
            TotalColumnCount = _columnCount + 4
        End If

        ' Both grids get _columnCount + 4 columns: 6 for mode 0, 9 for mode 1, 10 for modes 2 and
        ' 3 (with 6 and 4 columns), 8 for mode 4, and 19 for mode 5.
        SetColumnCount(GetGridColumns(GetSupplyGrid(Me)), _columnCount + 4)
        SetColumnCount(GetGridColumns(GetLocationGrid(Me)), _columnCount + 4)
        ' Each row from 1 to _rowCount is flagged 1, so modes 2 to 5, which set no _flags of their
        ' own, end with the same per-row flags as modes 0 and 1.
        For _columnIndex2 = 1 To _rowCount
            _flags(_columnIndex2) = 1
        Next
        ' _maxColumn, BaseOffset and ItemCount take the counts from whichever block ran; for mode
        ' 1 that is 5, 4 and 5.
        _maxColumn = _columnCount
        BaseOffset = _rowCount
        ItemCount = _columnCount
        ' NamenFestlegen and the argument-less PopulateGrid run after the counts are stored, so
        ' they see the sizes of the new sample.
        NamenFestlegen()
        PopulateGrid()
        ' The demand list is given one row before ResetMatrix and the caption change. It is set
        ' back to zero rows once the location grid is finished.
        SetRowCount(GetGridRows2(GetDemandList(Me)), 1)
        ResetMatrix()
        ' The action button shows CalculateCaption; it is set again further down.
        SetButtonText(GetActionButton(Me), Localization.SharedState.CalculateCaption)
        ' The supply grid's update ends here. The location grid stays in update mode until after
        ' its cells are restyled.
        EndGridUpdate(GetSupplyGrid(Me))
        Try
            ' The range runs from cell (1, 1) to the last row and column, so row 0 and column 0
            ' keep their own style while every other cell gets a white background and black text.
            ' An exception here is caught and dropped, so EndGridUpdate on the location grid still
            ' runs.
            Dim range As CellRange = FindCellRange(GetLocationGrid(Me), 1, 1, GetRowCount(GetGridRows2(GetLocationGrid(Me))) - 1, GetColumnCount(GetGridColumns(GetLocationGrid(Me))) - 1)
            SetCellBackColor(range.StyleNew, GetWhiteColor())
            SetCellForeColor(range.StyleNew, GetBlackColor())
        Catch ex As Exception
        End Try
        EndGridUpdate(GetLocationGrid(Me))
        ' The demand list is left with zero rows when the method returns.
        SetRowCount(GetGridRows2(GetDemandList(Me)), 0)
        ' IsLoaded is False and FirstPassDone is 0 when the method returns, whatever the calls
        ' above set them to. This matches the reset at the start.
        IsLoaded = False
        FirstPassDone = 0
        SetButtonText(GetActionButton(Me), Localization.SharedState.CalculateCaption)
        ' ComputeLayout runs on both branches, followed by NetzBild when ShowNetwork is set and
        ' Bild otherwise. Unlike mode 0's own branch, this step calls neither GraphDatenErzeugen
        ' nor NamenAktualisieren.
        If Helpers.FlexGridHelpers.ShowNetwork Then
            ComputeLayout()
            NetzBild()
        Else
            ComputeLayout()
            Bild()
        End If
        ' Ends with the same PopulateGrid(Nothing, Nothing) call that the method made before
        ' loading any data.
        PopulateGrid(Nothing, Nothing)
    End Sub

End Class
End Namespace
