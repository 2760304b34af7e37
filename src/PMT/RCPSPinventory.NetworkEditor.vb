' Moves network-plan data between this form and the shared store in Geometry.UiDefaults, and keeps
' grid column widths proportional to the grids' client widths. OnNetworkPlanClick exports the
' form's state with DatenUebergabe, opens a modal editor that works on that store, then imports
' the edited store with DatenUebernahme and rebuilds the grids. Export must come before the dialog
' and import after it. The form keeps links in the 30-by-30 Slots matrix, while the store keeps
' them as (row, column) pairs in LinkTable with one value each in LinkValues.
Namespace PMT
Partial Public Class RCPSPinventory
    Inherits Form

    Private Sub OnSplitterMoved(ByVal sender As Object, ByVal e As C1.Win.C1Sizer.C1SizerEventArgs)
        Dim i As Integer
        ' The first two system-grid columns get 15% of the client width and the next two 20% each,
        ' so a 600-pixel width gives 90, 90, 120 and 120.
        SetColumnWidth(GetGridColumnAt(GetGridColumns(GetSystemGrid(Me)), 0), CInt(RoundValue(GetControlClientSize(GetSystemGrid(Me)).Width * 0.15)))
        SetColumnWidth(GetGridColumnAt(GetGridColumns(GetSystemGrid(Me)), 1), CInt(RoundValue(GetControlClientSize(GetSystemGrid(Me)).Width * 0.15)))
        SetColumnWidth(GetGridColumnAt(GetGridColumns(GetSystemGrid(Me)), 2), CInt(RoundValue(GetControlClientSize(GetSystemGrid(Me)).Width * 0.2)))
        SetColumnWidth(GetGridColumnAt(GetGridColumns(GetSystemGrid(Me)), 3), CInt(RoundValue(GetControlClientSize(GetSystemGrid(Me)).Width * 0.2)))
        SetColumnWidth(GetGridColumnAt(GetGridColumns(GetList2Grid(Me)), 0), GetControlClientSize(GetList2Grid(Me)).Width)
        ' Column 0 gets a sixth of the width, and the loop copies each column's width to the next.
        ' Columns 0 to 5 therefore end up equal, for example 100 each at 600 pixels.
        SetColumnWidth(GetGridColumnAt(GetGridColumns(GetResultGrid(Me)), 0), CInt(RoundValue(GetControlClientSize(GetResultGrid(Me)).Width / 6.0)))
        For i = 1 To 5
            SetColumnWidth(GetGridColumnAt(GetGridColumns(GetResultGrid(Me)), i), GetColumnWidth(GetGridColumnAt(GetGridColumns(GetResultGrid(Me)), i - 1)))
        Next
        bild3(0)

    End Sub

    ''' <summary>
    ''' Loops are 1-based, so index 0 of each array and table is never written.
    ''' </summary>
    Public Sub DatenUebergabe()
        Dim a As Integer
        For a = 1 To _activityCount
            SetFloatCell(Geometry.UiDefaults.Offsets, a, 1, Geometry.UiDefaults.Factors(a))
        Next
        For a = 1 To Geometry.UiDefaults.LinkCount
            ' Link a stores the Slots value at the row and column listed in LinkTable row a.
            ' DatenUebernahme reverses this mapping.
            SetFloatCell(Geometry.UiDefaults.LinkValues, a, 1, GetFloatCell(Geometry.UiDefaults.Slots, GetIntCell(Geometry.UiDefaults.LinkTable, a, 1), GetIntCell(Geometry.UiDefaults.LinkTable, a, 2)))
        Next
        For a = 1 To _resourceCount
            SetObjectCell(Geometry.UiDefaults.StartValues, a, 1, ActivityStarts(a))
        Next
    End Sub

    Public Sub DatenUebernahme()
        Dim a As Integer
        Dim b As Integer
        Dim e As Integer
        ' Fewer than two activities shows an error and forces the count to 1, so the import still
        ' goes on with a single activity.
        If Geometry.UiDefaults.MaxIndex < 2 Then
            ShowMessageBox(ConcatStrings(ResourceKeys.CellText.ErrorPrefix, GetResourceByIndex(28152)), MsgBoxStyle.Critical, GetFormTitle(Me))
            Geometry.UiDefaults.MaxIndex = 1
        End If
        _activityCount = Geometry.UiDefaults.MaxIndex
        For a = 1 To _activityCount
            Geometry.UiDefaults.Factors(a) = GetFloatCell(Geometry.UiDefaults.Offsets, a, 1)
        Next
        For a = 1 To _resourceCount
            ActivityStarts(a) = ConvertToInt(GetObjectCell(Geometry.UiDefaults.StartValues, a, 1))
        Next
        ClearGrid(GetSystemGrid(Me), C1.Win.C1FlexGrid.ClearFlags.Content)
        ClearGrid(GetResultGrid(Me), C1.Win.C1FlexGrid.ClearFlags.Content)
        ' The extra row is the header row 0, so activity a sits in grid row a.
        SetGridRowCount(GetGridRows(GetSystemGrid(Me)), _activityCount + 1)
        SetGridRowCount(GetGridRows(GetResultGrid(Me)), _activityCount + 1)
        For a = 1 To _activityCount
            SetGridCell(GetSystemGrid(Me), a, 1, ConvertToString(Geometry.UiDefaults.Factors(a)))
        Next
        ' The whole matrix is zeroed before the links are replayed, so a link deleted in the
        ' editor does not keep its old value. Every index in LinkTable must lie between 1 and 30.
        For a = 1 To 30
            For b = 1 To 30
                SetFloatCell(Geometry.UiDefaults.Slots, a, b, 0.0F)
            Next
        Next
        For e = 1 To Geometry.UiDefaults.LinkCount
            a = GetIntCell(Geometry.UiDefaults.LinkTable, e, 1)
            b = GetIntCell(Geometry.UiDefaults.LinkTable, e, 2)
            SetFloatCell(Geometry.UiDefaults.Slots, a, b, GetFloatCell(Geometry.UiDefaults.LinkValues, e, 1))
        Next
        SetTextBoxText(GetNpBox(Me), FormatValue(_activityCount, ""))
        If _activityCount > 0 Then
            BeginGridUpdate(GetSystemGrid(Me))
            SetGridRowCount(GetGridRows(GetSystemGrid(Me)), _activityCount + 1)
            SetColumnCount(GetGridColumns(GetSystemGrid(Me)), 10)
            SetGridRowCount(GetGridRows(GetResultGrid(Me)), _activityCount + 1)
            SetColumnCount(GetGridColumns(GetResultGrid(Me)), 10)
            EndGridUpdate(GetSystemGrid(Me))
            SetButtonText(GetFirstButton(Me), ConcatStrings(GetResourceByIndex(5418), ResourceKeys.CellText.ButtonSuffix))
        End If
    End Sub

    Private Sub OnNetworkPlanClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim i As Integer
        ' The editor reads MaxIndex, so it has to hold the current activity count before the
        ' export and the dialog.
        Geometry.UiDefaults.MaxIndex = _activityCount
        ClearFlow(GetAddFlowControl(Me))
        ResetArrays()
        DatenUebergabe()
        Geometry.UiDefaults.EmptyText = GetResourceByIndex(53992)
        ' This call blocks until the editor closes, so every step below reads the edited store.
        ShowModalDialog(GetEditor(GetMyForms()), Me)
        ClearItems(GetAddFlowControl(Me).Items)
        ClearGrid(GetResultGrid(Me), C1.Win.C1FlexGrid.ClearFlags.Content)
        GetResultGrid(Me)
        SetGridCell(GetResultGrid(Me), 0, 0, ResourceKeys.CellText.HeaderCorner)
        SetGridCell(GetResultGrid(Me), 0, 1, ConcatStrings(ResourceKeys.CellText.Header1, GetResourceByIndex(175842)))
        SetGridCell(GetResultGrid(Me), 0, 2, ConcatStrings(ResourceKeys.CellText.Header2, GetResourceByIndex(175842)))
        SetGridCell(GetResultGrid(Me), 0, 3, ConcatStrings(ResourceKeys.CellText.Header3, GetResourceByIndex(175842)))
        SetGridCell(GetResultGrid(Me), 0, 4, ConcatStrings(ResourceKeys.CellText.Header4, GetResourceByIndex(175842)))
        SetGridCell(GetResultGrid(Me), 0, 5, ConcatStrings(ResourceKeys.CellText.Header5, GetResourceByIndex(175842)))
        ' Labels are written for the count from before the editor, because _activityCount is only
        ' updated afterwards.
        For i = 1 To _activityCount
            SetGridCell(GetResultGrid(Me), i, 0, Geometry.UiDefaults.LabelTexts(i))
        Next
        _activityCount = Geometry.UiDefaults.MaxIndex
        SetTextBoxText(GetNpBox(Me), FormatValue(_activityCount, ""))
        DatenUebernahme()
        FillResourceGrid()
        bild3(0)
        SetGridRowCount(GetGridRows(GetList2Grid(Me)), 1)
        SetGridRowCount(GetGridRows(GetResultGrid(Me)), _activityCount + 1)
        SetControlEnabled(GetNpBox(Me), True)
        SetButtonText(GetFirstButton(Me), ConcatStrings(GetResourceByIndex(5418), ResourceKeys.CellText.ButtonSuffix))
        FocusControl(GetFirstButton(Me))
    End Sub
End Class
End Namespace
