' Runs the network-plan editing round trip for the form's item list. OnNetworkPlanClick clears the
' Gantt view, flow diagram and result grid, then DatenUebergabe copies Factors and selected Slots
' cells into the Offsets and LinkValues staging arrays before the editor is shown. Afterwards
' DatenUebernahme copies them back, rebuilds Slots from LinkTable and refills both grids.
' Geometry.UiDefaults.MaxIndex carries the item count across the dialog.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class MainForm6
    Inherits Form

    Private Sub OnNetworkPlanClick(sender As Object, e As EventArgs)
        Dim index As Integer
        ' MaxIndex must hold the current count before the dialog, because it is read back into
        ' ItemCount once the dialog returns.
        Geometry.UiDefaults.MaxIndex = ItemCount
        ResetGantt(ReadGanttView(Me))
        RefreshGantt(ReadGanttView(Me))
        ClearGrid(ReadResultPanel(Me), ClearFlags.Content)
        ClearFlow(ReadAddFlow(Me))
        ResetCellSizes()
        ApplyColumnSpans()
        DatenUebergabe()
        Geometry.UiDefaults.EmptyText = LookupString(53980)
        ' DatenUebergabe has already filled the staging arrays before this call, and the steps
        ' after it read MaxIndex and those arrays back.
        ShowFormDialog(GetEditorFromHost(GetSharedEditorValue()), Me)
        ClearItemList(CType(ReadAddFlow(Me), Lassalle.Flow.AddFlow).Items)
        CalculateColumnSpans()
        ReadResultPanel(Me)
        ' Header row 0 covers columns 0 to 5, matching the six columns DatenUebernahme gives the
        ' result panel.
        SetGridCell(ReadResultPanel(Me), 0, 0, Localization.SharedState.CornerHeader)
        SetGridCell(ReadResultPanel(Me), 0, 1, ConcatStrings(Localization.SharedState.Column1Header, LookupString(175842)))
        SetGridCell(ReadResultPanel(Me), 0, 2, ConcatStrings(Localization.SharedState.Column2Header, LookupString(175842)))
        SetGridCell(ReadResultPanel(Me), 0, 3, ConcatStrings(Localization.SharedState.Column3Header, LookupString(175842)))
        SetGridCell(ReadResultPanel(Me), 0, 4, ConcatStrings(Localization.SharedState.Column4Header, LookupString(175842)))
        SetGridCell(ReadResultPanel(Me), 0, 5, ConcatStrings(Localization.SharedState.Column5Header, LookupString(175842)))

        ItemCount = Geometry.UiDefaults.MaxIndex
        SetTextBoxText(GetNpBox(Me), FormatValue(ItemCount, ""))
        DatenUebernahme()
        bild3(0)
        _columnCount = -1
        SetRowCollectionCount(GetGridRows(ReadSecondList(Me)), 1)
        ' One extra row is kept for the header, so ItemCount = 4 gives rows 0 to 4, and the loop
        ' below labels rows 1 to 4.
        SetRowCollectionCount(GetGridRows(ReadResultPanel(Me)), ItemCount + 1)

        'Zeilen beschriften
        For index = 1 To ItemCount
            SetGridCell(ReadResultPanel(Me), index, 0, Geometry.UiDefaults.LabelTexts(index))
        Next
        SetControlEnabled(GetNpBox(Me), True)
        SetButtonText(GetButton1(Me), ConcatStrings(LookupString(5418), Localization.SharedState.ButtonCaption))
        FocusControl(GetButton1(Me))
    End Sub

    Public Sub DatenUebergabe()
        Dim index As Integer
        For index = 1 To 30
            Geometry.UiDefaults.Offsets(index, 1) = Geometry.UiDefaults.Factors(index)
        Next
        ' Each link's pair in LinkTable names one Slots cell. For example, LinkTable(k,1)=2 and
        ' LinkTable(k,2)=5 stage Slots(2,5) into LinkValues(k,1).
        For index = 1 To Geometry.UiDefaults.LinkCount
            Geometry.UiDefaults.LinkValues(index, 1) = Geometry.UiDefaults.Slots(Geometry.UiDefaults.LinkTable(index, 1), Geometry.UiDefaults.LinkTable(index, 2))
        Next
    End Sub

    Public Sub DatenUebernahme()
        Dim row As Integer, col As Integer, link As Integer
        Dim lastColumn As Integer
        Dim range As CellRange
        Dim systemGrid As C1FlexGrid

        ' A count below two is rejected with a message and forced to 1, so ItemCount is at least 1
        ' from here on. For example, MaxIndex = 0 becomes 1.
        If Geometry.UiDefaults.MaxIndex < 2 Then
            ShowMessageBox(ConcatStrings(Localization.SharedState.TooFewItemsMessage, LookupString(28152)), MsgBoxStyle.Critical, GetFormTitle(Me))
            Geometry.UiDefaults.MaxIndex = 1
        End If
        ItemCount = Geometry.UiDefaults.MaxIndex

        For row = 1 To ItemCount
            Geometry.UiDefaults.Factors(row) = Geometry.UiDefaults.Offsets(row, 1)
        Next

        ' Shrinking to the header row before clearing drops the old data rows, and both grids are
        ' regrown to ItemCount + 1 rows afterwards.
        SetRowCollectionCount(GetGridRows(ReadResultPanel(Me)), 1)
        ClearGrid(ReadSystemPanel(Me), ClearFlags.Content)
        ClearGrid(ReadResultPanel(Me), ClearFlags.Content)
        SetRowCollectionCount(GetGridRows(ReadSystemPanel(Me)), ItemCount + 1)
        SetRowCollectionCount(GetGridRows(ReadResultPanel(Me)), ItemCount + 1)
        ' Column 1 holds each factor and columns 2 onward hold linked labels. ItemCount = 4 gives
        ' columns 0 to 5, with columns 2 to 5 centred.
        SetColumnCount(GetGridColumns(ReadSystemPanel(Me)), ItemCount + 2)

        systemGrid = CType(ReadSystemPanel(Me), C1FlexGrid)
        lastColumn = GetColumnCount(GetGridColumns(systemGrid)) - 1
        For col = 2 To lastColumn
            SetRowColTextAlign(GetColumnAt(GetGridColumns(systemGrid), col), TextAlignEnum.CenterCenter)
            SetRowColFixedTextAlign(GetColumnAt(GetGridColumns(systemGrid), col), TextAlignEnum.CenterCenter)
        Next
        systemGrid = Nothing

        FillGridCells()

        For row = 1 To ItemCount
            SetGridCell(ReadSystemPanel(Me), row, 1, ConvertToString(Geometry.UiDefaults.Factors(row)))
        Next

        For row = 1 To ItemCount
            ' Durations(row) is the number of labels in that row, and it must not exceed ItemCount
            ' or col + 1 passes the last column.
            For col = 1 To Geometry.UiDefaults.Durations(row)
                SetGridCell(ReadSystemPanel(Me), row, col + 1, Geometry.UiDefaults.LabelTexts(Geometry.UiDefaults.LinkLabels(row, col)))
            Next
        Next

        range = GetCellRange13(ReadSystemPanel(Me), 1, 1, ItemCount, 1)
        SetCellStyleBackColor(range.StyleNew, GetInfoColor())

        ' Slots is zeroed entirely before the rebuild, so any cell that no LinkTable entry names
        ' ends up as 0.
        For row = 1 To 30
            For col = 1 To 30
                Geometry.UiDefaults.Slots(row, col) = 0
            Next
        Next

        ' This reverses the second loop of DatenUebergabe. If two links name the same cell, the
        ' later link's value is kept.
        For link = 1 To Geometry.UiDefaults.LinkCount
            row = Geometry.UiDefaults.LinkTable(link, 1)
            col = Geometry.UiDefaults.LinkTable(link, 2)
            Geometry.UiDefaults.Slots(row, col) = Geometry.UiDefaults.LinkValues(link, 1)
        Next

        SetTextBoxText(GetNpBox(Me), FormatValue(ItemCount, ""))

        If ItemCount > 0 Then
            BeginGridUpdate(ReadSystemPanel(Me))
            SetRowCollectionCount(GetGridRows(ReadResultPanel(Me)), ItemCount + 1)
            SetColumnCount(GetGridColumns(ReadResultPanel(Me)), 6)
            EndGridUpdate(ReadSystemPanel(Me))
            SetButtonText(GetButton1(Me), ConcatStrings(LookupString(5418), Localization.SharedState.ButtonCaption))
        End If
    End Sub

    ''' <summary>
    ''' Clears only indices 1 to 20 of the per-item arrays and the 20-by-20 matrices, then empties
    ''' both grids and leaves the result panel visible.
    ''' </summary>
    Private Sub ResetBuffers()
        Dim row As Integer, col As Integer
        For row = 1 To 20
            ColumnStarts(row) = 0
            BottomLeftValues(row) = 0
            LateStart(row) = 0
            BottomRightValues(row) = 0
            Geometry.UiDefaults.Factors(row) = 0
            Geometry.UiDefaults.Durations(row) = 0
            Geometry.UiDefaults.ChildCounts(row) = 0
            For col = 1 To 20
                Geometry.UiDefaults.LinkLabels(row, col) = 0
                Geometry.UiDefaults.Ranks(row, col) = 0
            Next
        Next
        ClearGrid(ReadSystemPanel(Me), ClearFlags.Content)
        ClearGrid(ReadResultPanel(Me), ClearFlags.Content)
        SetControlVisible(ReadResultPanel(Me), True)
        SetButtonText(GetButton1(Me), ConcatStrings(LookupString(5418), Localization.SharedState.ButtonCaption))
        LastIndex = 0
        ResetCellSizes()
    End Sub

End Class
End Namespace
