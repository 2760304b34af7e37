' Form load handler that fills the main form with a fixed sample of eight items linked by
' predecessors, then styles its grids and fonts. ItemCount is read back from the text box the
' handler has just filled, and every later row and column count follows from it. The sample is
' written twice: once into the shared UiDefaults tables and once into the system grid cells, and
' the two copies must agree. After the data is in place, the handler formats the result grid, the
' system grid and the second list, rescales fonts to UiDefaults.Scale10, attaches the grid key
' handler and ends by calling ArrangeGridLayout.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Helpers
Imports Localization

Namespace PMT
Partial Public Class MainForm6
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in one pass whose order matters: ItemCount must be known before any grid is sized, and
    ''' the system grid's column count must be set before its alignment loop.
    ''' </summary>
    Private Sub HandleFormLoad(sender As Object, e As EventArgs)

        Dim index As Integer
        Dim ctrl As Control
        Dim tableItems As IEnumerator = Nothing

        UiDefaults.AppCaption = LookupString(175866)
        CenterForm(Me)

        If UiDefaults.StartMaximized Then
            SetFormWindowState(Me, FormWindowState.Maximized)
        End If

        SetFormKeyPreview(Me, True)
        SetFormAcceptButton(Me, GetButton1(Me))
        SetControlContextMenu(ReadGanttView(Me), ReadContextMenu4(Me))
        ' The box is filled with 8 and ItemCount is parsed back from it, so ItemCount is 8 here.
        ' The grids below then get 9 rows (row 0 plus one per item) and the system grid gets 10
        ' columns.
        SetTextBoxText(GetNpBox(Me), ConvertToText(8))
        ' Zeroes Slots over its whole length before any sample data is written.
        ClearArrayRange(UiDefaults.Slots, 0, GetArrayLength(UiDefaults.Slots))
        ItemCount = CInt(RoundValue(ParseDoubleValue(GetTextBoxText(GetNpBox(Me)))))
        LastIndex = 0
        UpdateMenuRendererColors()

        ' Indexes 1 to 20 are cleared, so these arrays need at least 21 elements. Entries 9 to 20
        ' stay zero for the sample.
        For index = 1 To 20
            UiDefaults.Durations(index) = 0
            UiDefaults.ChildCounts(index) = 0
            _columnSpans(index) = 0
        Next

        For index = 2 To 29
            ' Each label is the looked-up prefix followed by index minus one, so LabelTexts(5)
            ' ends in 4. The next two lines then replace entries 1 and 8 with their own strings.
            UiDefaults.LabelTexts(index) = ConcatStrings(LookupString(175896), FormatValue(index - 1, ""))
        Next

        UiDefaults.LabelTexts(1) = LookupString(151544)
        UiDefaults.LabelTexts(8) = LookupString(5464)
        _selectedIndex = 0

        FillGridCells()

        SetButtonText(GetButton1(Me), ConcatStrings(LookupString(5418), SharedState.VersionText))

        ' The result grid's row count is set to 1 and then to ItemCount + 1. It is set once more
        ' further down, after its columns change.
        SetRowCollectionCount(GetGridRows(ReadResultPanel(Me)), 1)
        SetRowCollectionCount(GetGridRows(ReadSystemPanel(Me)), ItemCount + 1)
        SetRowCollectionCount(GetGridRows(ReadResultPanel(Me)), ItemCount + 1)

        ' Column 1 of rows 1 to 8 shows the same numbers stored in Factors, so the grid and the
        ' array start out equal.
        SetGridCell(ReadSystemPanel(Me), 1, 1, 0)
        UiDefaults.Factors(1) = 0.0F
        SetGridCell(ReadSystemPanel(Me), 2, 1, 3)
        UiDefaults.Factors(2) = 3.0F
        SetGridCell(ReadSystemPanel(Me), 3, 1, 9)
        UiDefaults.Factors(3) = 9.0F
        SetGridCell(ReadSystemPanel(Me), 4, 1, 4)
        UiDefaults.Factors(4) = 4.0F
        SetGridCell(ReadSystemPanel(Me), 5, 1, 7)
        UiDefaults.Factors(5) = 7.0F
        SetGridCell(ReadSystemPanel(Me), 6, 1, 6)
        UiDefaults.Factors(6) = 6.0F
        SetGridCell(ReadSystemPanel(Me), 7, 1, 5)
        UiDefaults.Factors(7) = 5.0F
        SetGridCell(ReadSystemPanel(Me), 8, 1, 0)
        UiDefaults.Factors(8) = 0.0F

        ' Columns 2 and 3 show the labels of each item's predecessors and mirror PredecessorTable
        ' below. For example, row 4 shows LabelTexts(2) and LabelTexts(3) for predecessors 2 and
        ' 3, while row 1 has no predecessor and stays empty.
        SetGridCell(ReadSystemPanel(Me), 1, 2, "")
        SetGridCell(ReadSystemPanel(Me), 2, 2, UiDefaults.LabelTexts(1))
        SetGridCell(ReadSystemPanel(Me), 3, 2, UiDefaults.LabelTexts(1))
        SetGridCell(ReadSystemPanel(Me), 4, 3, UiDefaults.LabelTexts(3))
        SetGridCell(ReadSystemPanel(Me), 4, 2, UiDefaults.LabelTexts(2))
        SetGridCell(ReadSystemPanel(Me), 5, 2, UiDefaults.LabelTexts(1))
        SetGridCell(ReadSystemPanel(Me), 6, 2, UiDefaults.LabelTexts(1))
        SetGridCell(ReadSystemPanel(Me), 7, 2, UiDefaults.LabelTexts(5))
        SetGridCell(ReadSystemPanel(Me), 7, 3, UiDefaults.LabelTexts(6))
        SetGridCell(ReadSystemPanel(Me), 8, 2, UiDefaults.LabelTexts(4))
        SetGridCell(ReadSystemPanel(Me), 8, 3, UiDefaults.LabelTexts(7))

        UiDefaults.Durations(1) = 0
        UiDefaults.Durations(2) = 1
        UiDefaults.Durations(3) = 1
        UiDefaults.Durations(4) = 2
        UiDefaults.Durations(5) = 1
        UiDefaults.Durations(6) = 1
        UiDefaults.Durations(7) = 2
        UiDefaults.Durations(8) = 2

        ' PredecessorTable(i, k) holds the k-th predecessor of item i. Item 1 has none, and items
        ' 4, 7 and 8 have two each.
        SetArrayItem(UiDefaults.PredecessorTable, 2, 1, 1)
        SetArrayItem(UiDefaults.PredecessorTable, 3, 1, 1)
        SetArrayItem(UiDefaults.PredecessorTable, 4, 1, 2)
        SetArrayItem(UiDefaults.PredecessorTable, 4, 2, 3)
        SetArrayItem(UiDefaults.PredecessorTable, 5, 1, 1)
        SetArrayItem(UiDefaults.PredecessorTable, 6, 1, 1)
        SetArrayItem(UiDefaults.PredecessorTable, 7, 1, 5)
        SetArrayItem(UiDefaults.PredecessorTable, 7, 2, 6)
        SetArrayItem(UiDefaults.PredecessorTable, 8, 1, 4)
        SetArrayItem(UiDefaults.PredecessorTable, 8, 2, 7)

        ' ChildCounts(i) counts how many items name i as a predecessor. Item 1 is named by 2, 3, 5
        ' and 6, giving 4; item 8 is named by none, giving 0.
        UiDefaults.ChildCounts(1) = 4
        UiDefaults.ChildCounts(2) = 1
        UiDefaults.ChildCounts(3) = 1
        UiDefaults.ChildCounts(4) = 1
        UiDefaults.ChildCounts(5) = 1
        UiDefaults.ChildCounts(6) = 1
        UiDefaults.ChildCounts(7) = 1
        UiDefaults.ChildCounts(8) = 0

        ' Ranks(i, k) lists those same items, the reverse of PredecessorTable. Changing any item's
        ' predecessors means changing PredecessorTable, ChildCounts and Ranks together.
        SetArrayItem(UiDefaults.Ranks, 1, 1, 2)
        SetArrayItem(UiDefaults.Ranks, 1, 2, 3)
        SetArrayItem(UiDefaults.Ranks, 1, 3, 5)
        SetArrayItem(UiDefaults.Ranks, 1, 4, 6)
        SetArrayItem(UiDefaults.Ranks, 2, 1, 4)
        SetArrayItem(UiDefaults.Ranks, 3, 1, 4)
        SetArrayItem(UiDefaults.Ranks, 4, 1, 8)
        SetArrayItem(UiDefaults.Ranks, 5, 1, 7)
        SetArrayItem(UiDefaults.Ranks, 6, 1, 7)
        SetArrayItem(UiDefaults.Ranks, 7, 1, 8)

        ' With 8 items this gives 10 columns, and the alignment loop further down runs over
        ' exactly this count.
        SetColumnCount(GetGridColumns(ReadSystemPanel(Me)), ItemCount + 2)

        ' Only rows 1 to ItemCount of column 1, the value cells, get the info background; row 0 is
        ' left out.
        Dim infoRange As CellRange = GetCellRange13(ReadSystemPanel(Me), 1, 1, ItemCount, 1)
        SetCellStyleBackColor(infoRange.StyleNew, GetInfoColor())

        ' Each item has two values. In the sample, items the same number of predecessor steps from
        ' item 1 share the first value (items 2, 3, 5 and 6 at 208; items 4 and 7 at 336), and the
        ' second value tells them apart.
        SetArrayItem(UiDefaults.Sizes, 1, 1, 16)
        SetArrayItem(UiDefaults.Sizes, 2, 1, 208)
        SetArrayItem(UiDefaults.Sizes, 3, 1, 208)
        SetArrayItem(UiDefaults.Sizes, 4, 1, 336)
        SetArrayItem(UiDefaults.Sizes, 5, 1, 208)
        SetArrayItem(UiDefaults.Sizes, 6, 1, 208)
        SetArrayItem(UiDefaults.Sizes, 7, 1, 336)
        SetArrayItem(UiDefaults.Sizes, 8, 1, 464)
        SetArrayItem(UiDefaults.Sizes, 1, 2, 176)
        SetArrayItem(UiDefaults.Sizes, 2, 2, 16)
        SetArrayItem(UiDefaults.Sizes, 3, 2, 96)
        SetArrayItem(UiDefaults.Sizes, 4, 2, 96)
        SetArrayItem(UiDefaults.Sizes, 5, 2, 176)
        SetArrayItem(UiDefaults.Sizes, 6, 2, 304)
        SetArrayItem(UiDefaults.Sizes, 7, 2, 224)
        SetArrayItem(UiDefaults.Sizes, 8, 2, 144)

        ' Only palette slots 1 to 6 are set here.
        _colorPalette(1) = GetPaleGreen()
        _colorPalette(2) = GetMediumSpringGreen()
        _colorPalette(3) = GetLightSkyBlue()
        _colorPalette(4) = GetDeepSkyBlue()
        _colorPalette(5) = GetYellow()
        _colorPalette(6) = GetRed()

        ' bild3 is called only after every table above has been filled.
        bild3(0)

        SetControlVisible(ReadAddFlow(Me), True)
        _criticalCount = 0
        ' _rowCount starts at -1, while _criticalCount and ScheduleMode start at 0.
        _rowCount = -1
        ScheduleMode = 0

        ' The result grid gets 6 columns and no fixed rows or columns, so row 0 is an ordinary row
        ' and is given header colours by hand below.
        Dim resultGrid As C1.Win.C1FlexGrid.C1FlexGrid = CType(ReadResultPanel(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        SetColumnCount(GetGridColumns(resultGrid), 6)
        SetRowCollectionCount(GetGridRows(resultGrid), ItemCount + 1)
        SetColumnFixedCount(GetGridColumns(resultGrid), 0)
        SetRowFixedCount(GetGridRows(resultGrid), 0)
        SetScrollableBorderStyle(resultGrid, UiDefaults.DefaultBorderStyle)
        Dim resultStyles As Object = GetGridStyles(resultGrid)
        SetCellBorderStyle(GetCellBorder(GetEmptyAreaStyle(resultStyles)), BorderStyleEnum.None)
        SetCellBorderStyle(GetCellBorder(GetFixedCellStyle(resultStyles)), BorderStyleEnum.Flat)
        SetCellStyleBackColor(GetEmptyAreaStyle(resultStyles), GetWindowColor())
        SetCellStyleBackColor(GetEditorCellStyle(resultStyles), GetGreenYellow())
        SetGridAllowEditing(resultGrid, False)
        SetGridHighLight(resultGrid, HighLightEnum.Never)
        SetGridAllowMerging(resultGrid, AllowMergingEnum.Spill)
        ' Covers row 0 across every column, using the count just set, so this must come after
        ' SetColumnCount.
        Dim resultHeader As CellRange = GetCellRange13(resultGrid, 0, 0, 0, GetColumnCount(GetGridColumns(resultGrid)) - 1)
        SetCellStyleBackColor(resultHeader.StyleNew, FlexGridHelpers.AccentColor)
        SetCellForeColor(resultHeader.StyleNew, GetBlue())
        SetControlContextMenu(resultGrid, ReadContextMenu1(Me))

        ' Unlike the other two grids, editing is not switched off here, which matches the
        ' key-press edit handler added near the end.
        Dim systemGrid As C1.Win.C1FlexGrid.C1FlexGrid = CType(ReadSystemPanel(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        SetColumnFixedCount(GetGridColumns(systemGrid), 0)
        SetRowFixedCount(GetGridRows(systemGrid), 0)
        SetScrollableBorderStyle(systemGrid, UiDefaults.DefaultBorderStyle)
        Dim systemStyles As Object = GetGridStyles(systemGrid)
        SetCellBorderStyle(GetCellBorder(GetEmptyAreaStyle(systemStyles)), BorderStyleEnum.None)
        SetCellBorderStyle(GetCellBorder(GetFixedCellStyle(systemStyles)), BorderStyleEnum.Flat)
        SetCellStyleBackColor(GetEmptyAreaStyle(systemStyles), GetWindowColor())
        SetCellStyleBackColor(GetEditorCellStyle(systemStyles), GetGreenYellow())
        SetGridHighLight(systemGrid, HighLightEnum.Never)
        SetGridAllowMerging(systemGrid, AllowMergingEnum.Spill)

        ' Runs over the ItemCount + 2 columns set earlier.
        For index = 0 To GetColumnCount(GetGridColumns(systemGrid)) - 1
            SetRowColTextAlign(GetColumnAt(GetGridColumns(systemGrid), index), TextAlignEnum.CenterCenter)
            SetRowColFixedTextAlign(GetColumnAt(GetGridColumns(systemGrid), index), TextAlignEnum.CenterCenter)
        Next

        Dim systemHeader As CellRange = GetCellRange13(systemGrid, 0, 0, 0, GetColumnCount(GetGridColumns(systemGrid)) - 1)
        SetCellStyleBackColor(systemHeader.StyleNew, FlexGridHelpers.AccentColor)
        SetCellForeColor(systemHeader.StyleNew, GetBlue())
        SetControlContextMenu(systemGrid, ReadContextMenu1(Me))

        Dim secondList As Object = ReadSecondList(Me)
        SetColumnFixedCount(GetGridColumns(secondList), 0)
        SetRowFixedCount(GetGridRows(secondList), 0)
        SetScrollableBorderStyle(secondList, UiDefaults.DefaultBorderStyle)
        Dim listStyles As Object = GetGridStyles(secondList)
        SetCellBorderStyle(GetCellBorder(GetEmptyAreaStyle(listStyles)), BorderStyleEnum.None)
        SetCellBorderStyle(GetCellBorder(GetFixedCellStyle(listStyles)), BorderStyleEnum.Flat)
        SetCellStyleBackColor(GetEmptyAreaStyle(listStyles), GetWindowColor())
        SetCellStyleBackColor(GetEditorCellStyle(listStyles), GetGreenYellow())
        SetGridAllowEditing(secondList, False)
        SetGridHighLight(secondList, HighLightEnum.Never)
        SetGridAllowMerging(secondList, AllowMergingEnum.Spill)
        ' The list is cut to one row and one column, so lastRow below is row 0. That is the
        ' ListHeader cell, which gets the same colours as the other grid headers.
        SetRowCollectionCount(GetGridRows(ReadSecondList(Me)), 1)
        SetRowFixedCount(GetGridRows(ReadSecondList(Me)), 0)
        SetColumnCount(GetGridColumns(ReadSecondList(Me)), 1)
        SetColumnFixedCount(GetGridColumns(ReadSecondList(Me)), 0)
        SetGridCell(ReadSecondList(Me), 0, 0, SharedState.ListHeader)
        Dim lastRow As CellRange = GetCellRange13(ReadSecondList(Me), GetRowCount(GetGridRows(ReadSecondList(Me))) - 1, 0, GetRowCount(GetGridRows(ReadSecondList(Me))) - 1, 0)
        SetCellStyleBackColor(lastRow.StyleNew, FlexGridHelpers.AccentColor)
        SetCellForeColor(lastRow.StyleNew, GetBlue())
        Dim firstColumn As Object = GetColumnAt(GetGridColumns(secondList), 0)
        ' The single column is given the list's full client width so that it fills the list.
        Dim listSize As Size = GetClientSize(ReadSecondList(Me))
        SetColumnWidth(firstColumn, listSize.Width)
        SetControlContextMenu(secondList, ReadContextMenu1(Me))

        ' Passes -1 for both row and column, which lies outside every row and column of the grid.
        SelectGridRange(ReadSystemPanel(Me), -1, -1)

        ' _elapsedTime starts at three quarters of the Gantt view width, for example 600 for a
        ' width of 800.
        _elapsedTime = 0.75 * GetControlWidth(ReadGanttView(Me))
        _cellWidth = 1.0F
        _fontScale = 1.0F

        ' Index 2 selects the combo's third entry.
        SetComboSelectedIndex(ReadAddflowSizeItem(Me), 2)

        Dim menu As MenuStrip = CType(ReadMenuStrip(Me), MenuStrip)
        ' Font objects cannot be changed in place, so each font is rebuilt with the same name,
        ' style and unit, replacing only the size with UiDefaults.Scale10. The same pattern
        ' repeats below for the tabs, the table controls, the grids and the button.
        SetToolStripFont(menu, New Font(CStr(GetFontName(GetToolStripFont(menu))), CSng(UiDefaults.Scale10), GetFontStyle(GetToolStripFont(menu)), GetFontUnit(GetToolStripFont(menu))))
        SetToolStripAutoSize(menu, True)

        SetSizerSplitterWidth(ReadSizer(Me), 8)

        Dim tabs As TabControl = CType(ReadTabControl(Me), TabControl)
        SetControlFont(tabs, New Font(CStr(GetFontName(GetControlFont(tabs))), CSng(UiDefaults.Scale10), GetFontStyle(GetControlFont(tabs)), GetFontUnit(GetControlFont(tabs))))

        Try
            ' Only Label and TextBox children of the table layout are resized; any other control
            ' there keeps its font.
            tableItems = CType(GetControlEnumerator(ReadTableControls(ReadTableLayout(Me))), IEnumerator)
            While MoveEnumeratorNext(tableItems)
                ctrl = CType(GetEnumeratorCurrent(tableItems), Control)

                If TypeOf ctrl Is Label Then
                    SetControlFont(ctrl, New Font(CStr(GetFontName(GetControlFont(ctrl))), CSng(UiDefaults.Scale10), GetFontStyle(GetControlFont(ctrl)), GetFontUnit(GetControlFont(ctrl))))
                End If

                If TypeOf ctrl Is TextBox Then
                    SetControlFont(ctrl, New Font(CStr(GetFontName(GetControlFont(ctrl))), CSng(UiDefaults.Scale10), GetFontStyle(GetControlFont(ctrl)), GetFontUnit(GetControlFont(ctrl))))
                End If
            End While
        Finally
            ' The Finally block disposes the enumerator when it is disposable, even if a font
            ' change throws.
            If TypeOf tableItems Is IDisposable Then
                DisposeObject(TryCast(tableItems, IDisposable))
            End If
        End Try

        ' Each grid is cast again here only to rebuild its font the same way.
        systemGrid = CType(ReadSystemPanel(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        SetGridFont(systemGrid, New Font(CStr(GetFontName(GetGridFont(systemGrid))), CSng(UiDefaults.Scale10), GetFontStyle(GetGridFont(systemGrid)), GetFontUnit(GetGridFont(systemGrid))))

        resultGrid = CType(ReadResultPanel(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        SetGridFont(resultGrid, New Font(CStr(GetFontName(GetGridFont(resultGrid))), CSng(UiDefaults.Scale10), GetFontStyle(GetGridFont(resultGrid)), GetFontUnit(GetGridFont(resultGrid))))

        Dim listGrid As C1.Win.C1FlexGrid.C1FlexGrid = CType(ReadSecondList(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        SetGridFont(listGrid, New Font(CStr(GetFontName(GetGridFont(listGrid))), CSng(UiDefaults.Scale10), GetFontStyle(GetGridFont(listGrid)), GetFontUnit(GetGridFont(listGrid))))

        Dim okButton As Button = CType(GetButton1(Me), Button)
        SetControlFont(okButton, New Font(CStr(GetFontName(GetControlFont(okButton))), CSng(UiDefaults.Scale10), GetFontStyle(GetControlFont(okButton)), GetFontUnit(GetControlFont(okButton))))
        ' AutoSize is turned on after the larger font is applied, so the button grows to fit its
        ' text.
        SetButtonAutoSize(okButton, True)

        ' Key presses on the system grid, the only grid left editable, are routed to NumeinFGKont
        ' while a cell is being edited.
        AddKeyPressEditHandler(ReadSystemPanel(Me), New KeyPressEditEventHandler(AddressOf NumeinFGKont))

        SetControlDock(ReadTableLayout(Me), DockStyle.Top)

        ' Called last, with no sender or event arguments, once all column counts, widths and fonts
        ' above are in place.
        ArrangeGridLayout(Nothing, Nothing)

    End Sub

End Class
End Namespace
