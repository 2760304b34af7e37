' Moves the form's per-series arrays and cell values into shared tables on Geometry.UiDefaults and
' back again, so an external editor dialog can change them. The Gozintograph menu handler sets the
' order: DatenUebergabe exports, the dialog runs, then DatenUebernahme imports, rebuilds Slots
' from the link list and refills the grid. ResetValues and ClearGrids zero the local arrays,
' always from index 1. SeriesCount and RowCount bound the copy loops in both directions.
Namespace PMT
Partial Public Class DISPOSTF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Upper bound for the second index when cell values are copied out and back in.
    ''' </summary>
    Private RowCount%
    ''' <summary>
    ''' Number of series exchanged through Offsets; DatenUebernahme replaces it with the shared
    ''' MaxIndex.
    ''' </summary>
    Private SeriesCount%

    ''' <summary>
    ''' Clears both grids, restores the first tab caption, zeroes every per-series array and the
    ''' 30x30 cell and Slots tables, then clears the calculated flag.
    ''' </summary>
    Private Sub ResetValues()
        Dim PersNum%, Datum%

        ClearGrid(GetErgebGrid(Me), C1.Win.C1FlexGrid.ClearFlags.All)
        ClearGrid(GetGlsysGrid(Me), C1.Win.C1FlexGrid.ClearFlags.All)
        SetTabPageText(GetTabPageAt(GetTabPages(GetTabControl1(Me)), 0), Localization.SharedState.FirstTabText)

        ' Loops start at 1, so element 0 of each array keeps its value.
        For PersNum = 1 To 30
            _rowTotals(PersNum) = 0
            _columnTotals(PersNum) = 0
            ' Factors is held untyped and has to be cast to Single() before writing.
            CType(Geometry.UiDefaults.Factors, Single())(PersNum) = 0
            _cumulativeDemands(PersNum) = 0
            _initialRates(PersNum) = 0
            _baseRates(PersNum) = 0
            Weights(PersNum) = 0
            Scales(PersNum) = 0
            Marks(PersNum) = 0
            _balanceValues(PersNum) = 0
            _columnFlags(PersNum) = 0
            _demandQuantities(PersNum) = 0

            For Datum = 1 To 30
                SetCellValue(_cellValues, PersNum, Datum, 0&)
                SetTableValue(Geometry.UiDefaults.Slots, PersNum, Datum, 0!)
            Next
        Next

        _isCalculated = False

    End Sub
    ''' <summary>
    ''' Zeroes six tables for rows 1 to 30 and columns 1 to 31, one column wider than ResetValues.
    ''' </summary>
    Private Sub ClearGrids()
        Dim PersNum%, Datum%

        For PersNum = 1 To 30
            For Datum = 1 To 31
                SetCellValue(_minimumCostTable, PersNum, Datum, 0&)
                SetCellValue(_detailGrid, PersNum, Datum, 0&)
                SetCellValue(_auxGrid, PersNum, Datum, 0&)
                SetCellValue(CostMatrix, PersNum, Datum, 0&)
                SetCellValue(_dynamicCostTable, PersNum, Datum, 0&)
                SetCellValue(_backwardCostTable, PersNum, Datum, 0&)
            Next
            ' Only _auxGrid also has its column 0 cleared.
            SetCellValue(_auxGrid, PersNum, 0, 0&)
        Next

    End Sub

#Region "Funktionen"

    ''' <summary>
    ''' Builds a temporary Font from the result grid's font name and size, measures the text with it
    ''' and disposes it before returning the width.
    ''' </summary>
    Private Function MeasureTextWidth%(ByVal e As PaintEventArgs, ByVal text$)
        Dim Textbreite As Integer : Dim MyFont As Font : Dim bsize As Size
        MyFont = New Font(CStr(GetFontName(GetGridFont(GetErgebGrid(Me)))), GetFontSize(GetGridFont(GetErgebGrid(Me))))
        bsize = MeasureTextSize(text, MyFont)
        MyFont.Dispose()
        Textbreite = bsize.Width
        MeasureTextWidth = Textbreite
    End Function
    ''' <summary>
    ''' The calculated flag is cleared, local data exported, the editor shown with this form as
    ''' owner, its flow items cleared, data imported, then grid, drawing and button text refreshed.
    ''' </summary>
    Private Sub OnGozintographClick(sender As Object, ee As System.EventArgs) Handles GozintographMenuItem.Click
        _isCalculated = False
        DatenUebergabe()
        Geometry.UiDefaults.EmptyText = GetResourceByIndex(44668)
        ShowDialogOwned(GetDialogEditor(GetSharedValue()), Me)
        ClearItemList(CType(GetAddFlow1(Me), Lassalle.Flow.AddFlow).Items)
        DatenUebernahme()
        PopulateGrid(0)
        bild3(0, 0)
        SetButtonText(GetActionButton(Me), ConcatStrings(GetResourceByIndex(5418), Localization.SharedState.CalculateText))
    End Sub
    Public Sub DatenUebergabe()
        Dim PersNum%, Sdx%, Datum%

        ' Each link takes the Slots value at the pair in its LinkTable columns 1 and 2; with
        ' LinkTable(3,1)=2 and LinkTable(3,2)=5, link 3 gets Slots(2,5).
        For PersNum = 1 To Geometry.UiDefaults.LinkCount
            Call SetTableValue(Geometry.UiDefaults.LinkValues, PersNum, 1, GetTableValue(Geometry.UiDefaults.Slots, GetLinkIndex(Geometry.UiDefaults.LinkTable, PersNum, 1), GetLinkIndex(Geometry.UiDefaults.LinkTable, PersNum, 2)))
        Next

        ' Offsets columns 1 to 6 hold the six per-series values in this fixed order;
        ' DatenUebernahme reads the same column numbers back.
        For PersNum = 1 To SeriesCount
            Call SetTableValue(Geometry.UiDefaults.Offsets, PersNum, 1, _initialRates(PersNum))
            Call SetTableValue(Geometry.UiDefaults.Offsets, PersNum, 2, _baseRates(PersNum))
            Call SetTableValue(Geometry.UiDefaults.Offsets, PersNum, 3, Weights(PersNum))
            Call SetTableValue(Geometry.UiDefaults.Offsets, PersNum, 4, Scales(PersNum))
            Call SetTableValue(Geometry.UiDefaults.Offsets, PersNum, 5, Marks(PersNum))
            Call SetTableValue(Geometry.UiDefaults.Offsets, PersNum, 6, _rowTotals(PersNum))
            ' Here _cumulativeDemands is filled from Factors, while DatenUebernahme copies it back
            ' into Factors.
            _cumulativeDemands(PersNum) = CInt(RoundValue(CType(Geometry.UiDefaults.Factors, Single())(PersNum)))
        Next

        For Sdx = 1 To SeriesCount
            For Datum = 1 To RowCount
                Call SetTableValue(Geometry.UiDefaults.CellTable, Sdx, Datum, GetCellValue(_cellValues, Sdx, Datum))
            Next
        Next

    End Sub
    Public Sub DatenUebernahme()
        Dim i1%, i2%, i3%

        ' With fewer than two series, an error is shown, MaxIndex is set to 1 and local state
        ' stays unchanged.
        If Geometry.UiDefaults.MaxIndex < 2 Then
            ShowMessageBox(ConcatStrings(Localization.SharedState.ErrorText, GetResourceByIndex(28152)), MsgBoxStyle.Critical, GetFormText(Me))
            Geometry.UiDefaults.MaxIndex = 1
            Exit Sub
        End If

        SeriesCount = Geometry.UiDefaults.MaxIndex
        For i1 = 1 To SeriesCount
            _initialRates(i1) = GetTableValue(Geometry.UiDefaults.Offsets, i1, 1)
            _baseRates(i1) = GetTableValue(Geometry.UiDefaults.Offsets, i1, 2)
            Weights(i1) = GetTableValue(Geometry.UiDefaults.Offsets, i1, 3)
            Scales(i1) = GetTableValue(Geometry.UiDefaults.Offsets, i1, 4)
            ' Marks and row totals pass through RoundValue into integer types.
            Marks(i1) = CInt(RoundValue(GetTableValue(Geometry.UiDefaults.Offsets, i1, 5)))
            _rowTotals(i1) = CLng(RoundValue(GetTableValue(Geometry.UiDefaults.Offsets, i1, 6)))
            CType(Geometry.UiDefaults.Factors, Single())(i1) = _cumulativeDemands(i1)
        Next

        ' Slots is wiped before the links are written, so pairs without a link end up zero, and if
        ' two links share a pair the later one wins.
        For i1 = 1 To 30
            For i2 = 1 To 30
                SetTableValue(Geometry.UiDefaults.Slots, i1, i2, 0!)
            Next
        Next

        For i3 = 1 To Geometry.UiDefaults.LinkCount
            i1 = GetLinkIndex(Geometry.UiDefaults.LinkTable, i3, 1)
            i2 = GetLinkIndex(Geometry.UiDefaults.LinkTable, i3, 2)
            SetTableValue(Geometry.UiDefaults.Slots, i1, i2, GetTableValue(Geometry.UiDefaults.LinkValues, i3, 1))
        Next

        For i1 = 1 To SeriesCount
            For i2 = 1 To RowCount
                ' Cell values are rounded back into Long.
                SetCellValue(_cellValues, i1, i2, CLng(RoundValue(GetTableValue(Geometry.UiDefaults.CellTable, i1, i2))))
            Next
        Next

        If SeriesCount <= 0 Then Exit Sub

        ' The grid refill is wrapped in begin and end update calls.
        BeginGridUpdate(GetGlsysGrid(Me))
        PopulateGrid(0)
        EndGridUpdate(GetGlsysGrid(Me))
        ConcatStrings(GetResourceByIndex(5418), Localization.SharedState.DoneText)
    End Sub
    ''' <summary>
    ''' Each example item passes its own number to LoadExample.
    ''' </summary>
    Private Sub OnExample1Click(sender As Object, e As System.EventArgs) Handles Beispiel1MenuItem.Click
        LoadExample(1)
    End Sub
    Private Sub OnExample2Click(sender As Object, e As System.EventArgs) Handles Beispiel2MenuItem.Click
        LoadExample(2)
    End Sub

    Private Sub OnExample3Click(sender As Object, e As System.EventArgs) Handles Beispiel3MenuItem.Click
        LoadExample(3)
    End Sub

#End Region

End Class
End Namespace
