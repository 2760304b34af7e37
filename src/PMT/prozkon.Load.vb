' Builds this form's starting state when it loads. It caps a text box at 5 and reads that back as
' CurrentIndex, fills the factor arrays ItemsA, ItemsB and ItemsC at indices 2 to 10, and sets up
' three C1FlexGrid controls: a value grid, a selection grid listing each index with its ItemsA
' factor, and a one-column title grid. It then rescales fonts on the menu, labels, text boxes,
' grids and buttons. Finally it attaches numeric key-press filters to the text boxes and to the
' value grid's cell editor. The value grid's row labels depend on CurrentIndex, so the text box
' must be set before that grid is filled.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class prozkon
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Runs once per form instance, so each AddHandler below attaches exactly one handler per
        ''' control.
        ''' </summary>
        Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
            Dim headerRange As CellRange
            Dim index As Integer
            Dim ctrl As Control
            Dim lastCol As Integer
            Dim lastRow As Integer
            Dim valueGrid As C1FlexGrid
            Dim itemGrid As C1FlexGrid
            Dim titleGrid As C1FlexGrid

            RunFormInitialization(Me)
            Localization.SharedState.CurrentCaption = GetResourceObject(119508)

            If Geometry.UiDefaults.StartMaximized Then
                Me.WindowState = FormWindowState.Maximized
            End If

            RunFormFinalization(GetChartView(Me))
            ' Lets the form see key presses before the focused control does.
            Me.KeyPreview = True

            SetTextBoxText(GetNpBox(Me), CStr(5))
            ' The value goes through the text box so CurrentIndex matches what the box shows; Val
            ' turns the text "5" into 5, and would give 0 for non-numeric text.
            CurrentIndex = CInt(Val(GetTextBoxText(GetNpBox(Me))))
            ' Starts the column counter at zero before AddSampleColumn runs further down.
            ColumnCount = 0

            ' Faktoren der Tabellen vorbelegen
            ItemsA(2) = 1.88
            ' Only indices 2 through 10 are filled in all three arrays, and the selection grid
            ' loop below reads exactly that range.
            ItemsA(3) = 1.023
            ItemsA(4) = 0.729
            ItemsA(5) = 0.577
            ItemsA(6) = 0.483
            ItemsA(7) = 0.419
            ItemsA(8) = 0.373
            ItemsA(9) = 0.337
            ItemsA(10) = 0.308

            ItemsB(2) = 3.269
            ItemsB(3) = 2.574
            ItemsB(4) = 2.282
            ItemsB(5) = 2.114
            ItemsB(6) = 2.004
            ItemsB(7) = 1.924
            ItemsB(8) = 1.864
            ItemsB(9) = 1.816
            ItemsB(10) = 1.777

            ' ItemsC holds zero for indices 2 to 6 and becomes positive only from 7 upward.
            ItemsC(2) = 0
            ItemsC(3) = 0
            ItemsC(4) = 0
            ItemsC(5) = 0
            ItemsC(6) = 0
            ItemsC(7) = 0.076
            ItemsC(8) = 0.136
            ItemsC(9) = 0.184
            ItemsC(10) = 0.223

            ' Werte-FlexGrid einrichten
            valueGrid = CType(GetGlobalSystem(Me), C1FlexGrid)
            ' No fixed rows or columns, so row 0 is an ordinary cell row that is only styled to
            ' look like a header further down.
            valueGrid.Rows.Fixed = 0
            valueGrid.Cols.Fixed = 0
            valueGrid.Cols.Count = 2
            ' Eight rows fit the layout written below when CurrentIndex is 5: row 0 blank, rows 1
            ' to 5 numbered, then rows 6 and 7 from CurrentIndex + 1 and + 2.
            valueGrid.Rows.Count = 8
            valueGrid.Cols(0).Width = 100
            valueGrid.Cols(1).Width = 100
            lastCol = valueGrid.Cols.Count - 1
            For index = 1 To lastCol
                ' Column 0 keeps width 100, and this loop resizes only column 1 to the client
                ' width minus 80, with a floor of 40. For example, a width of 300 gives 220, and a
                ' width of 100 gives 40.
                valueGrid.Cols(index).Width = CInt(Math.Max(40, valueGrid.ClientSize.Width - 80) / (valueGrid.Cols.Count - 1))
                valueGrid.Cols(index).TextAlign = TextAlignEnum.CenterCenter
                valueGrid.Cols(index).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
            valueGrid.ScrollBars = ScrollBars.None
            valueGrid.HighLight = HighLightEnum.Never
            With valueGrid.Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            valueGrid.BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            valueGrid.AllowSorting = AllowSortingEnum.MultiColumn
            valueGrid.HighLight = HighLightEnum.Never
            EndGridUpdate(valueGrid)
            SetContextMenuStrip(valueGrid, GetContextMenu(Me))
            ' Colours the whole of row 0 across all columns with the accent background and blue
            ' text.
            headerRange = valueGrid.GetCellRange(0, 0, 0, valueGrid.Cols.Count - 1)
            headerRange.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            headerRange.StyleNew.ForeColor = Color.Blue

            SetGridCellValue(GetGlobalSystem(Me), 0, 0, "")
            lastRow = CurrentIndex
            For index = 1 To lastRow
                ' Each label joins a resource prefix, the index formatted with a resource format
                ' string, and a resource suffix.
                SetGridCellValue(GetGlobalSystem(Me), index, 0, ConcatStrings(GetResourceObject(258630), FormatValue(index, GetResourceObject(2254)), GetResourceObject(5740)))
            Next
            SetGridCellValue(GetGlobalSystem(Me), CurrentIndex + 1, 0, GetResourceObject(258642))
            SetGridCellValue(GetGlobalSystem(Me), CurrentIndex + 2, 0, GetResourceObject(258666))

            ' Auswahl-FlexGrid einrichten
            itemGrid = CType(GetSecondList(Me), C1FlexGrid)
            ' Starts with only the header row, so rows appended by AddGridItem follow it.
            itemGrid.Rows.Count = 1
            itemGrid.Rows.Fixed = 0
            itemGrid.Cols.Count = 2
            itemGrid.Cols.Fixed = 0
            headerRange = itemGrid.GetCellRange(0, 0, 0, itemGrid.Cols.Count - 1)
            headerRange.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            headerRange.StyleNew.ForeColor = Color.Blue
            SetGridCellValue(GetSecondList(Me), 0, 0, GetResourceObject(74996))
            SetGridCellValue(GetSecondList(Me), 0, 1, GetResourceObject(258690))
            ' Splits the client width evenly. CInt rounds half to even, so a width of 201 gives
            ' 100 for each column.
            itemGrid.Cols(0).Width = CInt(itemGrid.ClientSize.Width / 2)
            itemGrid.Cols(1).Width = CInt(itemGrid.ClientSize.Width / 2)
            itemGrid.Cols(0).TextAlign = TextAlignEnum.CenterCenter
            itemGrid.Cols(1).TextAlign = TextAlignEnum.CenterCenter
            itemGrid.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            itemGrid.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            For index = 2 To 10
                ' For each index from 2 to 10, the item text is the formatted index, a separator
                ' resource and the ItemsA factor for that index.
                AddGridItem(itemGrid, ConcatStrings(FormatValue(index, GetResourceObject(2254)), GetResourceObject(5522), FormatValue(ItemsA(index), GetResourceObject(31726))))
            Next
            itemGrid.AllowSorting = AllowSortingEnum.None
            itemGrid.HighLight = HighLightEnum.Never
            ' The selection grid is read-only. Only the value grid accepts typed input, which is
            ' filtered by NumeinFG at the end.
            itemGrid.AllowEditing = False
            With itemGrid.Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            itemGrid.BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            SetContextMenuStrip(itemGrid, GetContextMenu(Me))

            ' Titel-FlexGrid einrichten
            titleGrid = CType(GetFirstList(Me), C1FlexGrid)
            ' Row 0 holds the title text and row 1 is left empty here.
            titleGrid.Rows.Count = 2
            titleGrid.Rows.Fixed = 0
            titleGrid.Cols.Count = 1
            titleGrid.Cols.Fixed = 0
            headerRange = titleGrid.GetCellRange(0, 0, 0, titleGrid.Cols.Count - 1)
            headerRange.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            headerRange.StyleNew.ForeColor = Color.Blue
            SetGridCellValue(GetFirstList(Me), 0, 0, GetResourceObject(4732))
            ' The single column spans the full client width, so the title cell fills the grid.
            titleGrid.Cols(0).Width = titleGrid.ClientSize.Width
            titleGrid.Cols(0).TextAlign = TextAlignEnum.LeftCenter
            titleGrid.Cols(0).TextAlignFixed = TextAlignEnum.LeftCenter
            titleGrid.AllowSorting = AllowSortingEnum.None
            titleGrid.AllowEditing = False
            titleGrid.HighLight = HighLightEnum.Never
            With titleGrid.Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            titleGrid.BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            SetContextMenuStrip(titleGrid, GetContextMenu(Me))

            ' The chart view gets its own context menu, while all three grids share the first one.
            SetContextMenuStrip(GetChartView(Me), GetSecondContextMenu(Me))
            ' Called like an event handler with no sender or arguments, after ColumnCount is reset
            ' and the grids exist.
            AddSampleColumn(Nothing, Nothing)

            ' Schriftart und Schriftgrößen einstellen:
            With CType(GetMenuStrip(Me), MenuStrip)
                ' Only the size changes to Scale10, because the new Font copies the old name,
                ' style and unit. The same pattern is repeated for each control below.
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                .AutoSize = True
            End With

            SetSplitterWidth(GetSizerPanel(Me), 8)

            ' Only Label and TextBox children of the layout panel are resized. Other control types
            ' keep their fonts.
            For Each ctrl In GetTableControls(GetLayoutPanel(Me))
                If TypeOf ctrl Is Label Then
                    ctrl.Font = New Font(ctrl.Font.Name, Geometry.UiDefaults.Scale10, ctrl.Font.Style, ctrl.Font.Unit)
                End If
                If TypeOf ctrl Is TextBox Then
                    ctrl.Font = New Font(ctrl.Font.Name, Geometry.UiDefaults.Scale10, ctrl.Font.Style, ctrl.Font.Unit)
                End If
            Next

            With CType(GetGlobalSystem(Me), C1FlexGrid)
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With

            With CType(GetFirstList(Me), C1FlexGrid)
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With

            With CType(GetSecondList(Me), C1FlexGrid)
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With

            With CType(GetButton1(Me), Button)
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                .AutoSize = True
            End With

            With CType(GetButton2(Me), Button)
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                .AutoSize = True
            End With

            ' Called after every font size has been set, again with no sender or arguments.
            ApplyGridLayout(Nothing, Nothing)

            ' Nur Zahleneingaben in den Textfeldern zulassen
            For Each ctrl In GetTableControls(GetLayoutPanel(Me))
                If TypeOf ctrl Is TextBox Then
                    ' Every TextBox in the layout panel gets the same Numein key-press handler.
                    AddHandler ctrl.KeyPress, AddressOf Numein
                End If
            Next

            ' The value grid's cell editor raises its own key-press event, so it needs a separate
            ' handler from the text boxes.
            AddKeyPressEditHandler(GetGlobalSystem(Me), New KeyPressEditEventHandler(AddressOf NumeinFG))
        End Sub

    End Class
End Namespace
