' Sets up the form when it first loads. It applies the shared form configuration and styles the
' chart, the list grid and the two editable two-column probability grids. It writes header
' captions from resources into the probability grids, then calls LoadExample(1). After that it
' rescales fonts to a common size and attaches numeric-input key handlers to the text boxes and
' the grid editors. LoadExample(1) runs only after every grid has its column count, captions and
' styles, so whatever it writes lands in an already shaped layout.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class DDLTFALT
    Inherits Form

    Private Sub HandleFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ctl As Control
        Dim rng As CellRange
        Dim rngP As CellRange

        ConfigureFormControls(Me)
        Geometry.UiDefaults.ReportCaption = LookupResource(41026)
        If Geometry.UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
        FlexchartStil(GetFlexChart(Me))
        ' KeyPreview lets the form see keystrokes before the focused control does, and
        ' AcceptButton makes Enter activate the same button.
        Me.KeyPreview = True
        Me.AcceptButton = GetButton1(Me)
        CType(GetButton1(Me), Button).Enabled = True
        ' The style is added to the list grid's style collection under a resource-defined name. It
        ' is kept in a field, so it outlives this handler and stays available to the rest of the
        ' class.
        _headerCellStyle = CType(GetListGrid(Me), C1FlexGrid).Styles.Add(LookupResource(42252))
        _headerCellStyle.BackColor = Color.Yellow
        CType(GetVeinControl(Me), Control).Visible = False
        CType(GetLabel2(Me), Label).Visible = False

        With CType(GetListGrid(Me), C1FlexGrid)
            ' Setting the row count to zero clears the list grid. With no fixed rows or columns,
            ' every row is plain data and the grid has no built-in header.
            .Rows.Count = 0
            .Cols.Count = 4
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            .Cols(2).TextAlign = TextAlignEnum.CenterCenter
            .Cols(3).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
            ' Each width is computed once from the client width at load time. For example, 400 / 4
            ' gives 100 pixels per column, and 401 / 4 = 100.25 is rounded by CInt to 100. Nothing
            ' here recomputes the widths when the grid is resized.
            .Cols(0).Width = CInt(.ClientSize.Width / .Cols.Count)
            .Cols(1).Width = CInt(.ClientSize.Width / .Cols.Count)
            .Cols(2).Width = CInt(.ClientSize.Width / .Cols.Count)
            .Cols(3).Width = CInt(.ClientSize.Width / .Cols.Count)
            .AllowSorting = AllowSortingEnum.None
            .HighLight = HighLightEnum.Never
            With .Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            .ContextMenuStrip = GetMainContextMenu(Me)
        End With

        With CType(GetLeftProbabilityGrid(Me), C1FlexGrid)
            ' The row count is left unchanged, so writing Item(0, …) below requires the grid to
            ' already have at least one row.
            .Cols.Count = 2
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .Cols(0).Width = CInt(.ClientSize.Width / 2)
            .Cols(1).Width = CInt(.ClientSize.Width / 2)
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            ' With zero fixed rows, these captions sit in an ordinary data row 0. Only the custom
            ' style applied at the end of this block sets them apart visually from the values
            ' below.
            CType(GetLeftProbabilityGrid(Me), C1FlexGrid).Item(0, 0) = LookupResource(41060)
            CType(GetLeftProbabilityGrid(Me), C1FlexGrid).Item(0, 1) = LookupResource(41066)
            With .Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            .HighLight = HighLightEnum.Never
            .AllowEditing = True
            .AllowSorting = AllowSortingEnum.None
            ' Selecting row 1, column 0 places the cursor on the first row below the caption row.
            .Select(1, 0)
            .ContextMenuStrip = GetMainContextMenu(Me)
            .ScrollBars = ScrollBars.Vertical
            ' The range covers row 0 from column 0 through the last column, here columns 0 and 1.
            ' StyleNew gives that range its own style, so the accent colours affect only the
            ' caption row.
            rng = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            rng.StyleNew.ForeColor = Color.Blue
        End With

        With CType(GetProbabilityGrid(Me), C1FlexGrid)
            .Cols.Count = 2
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .Cols(0).Width = CInt(.ClientSize.Width / 2)
            .Cols(1).Width = CInt(.ClientSize.Width / 2)
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            ' The right-hand probability grid repeats the left grid's setup with its own captions,
            ' so both grids share the same shape.
            CType(GetProbabilityGrid(Me), C1FlexGrid).Item(0, 0) = LookupResource(41082)
            CType(GetProbabilityGrid(Me), C1FlexGrid).Item(0, 1) = LookupResource(41088)
            .Select(1, 0)
            With .Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            .HighLight = HighLightEnum.Never
            .AllowEditing = True
            .AllowSorting = AllowSortingEnum.None
            .Select(1, 0)
            .ContextMenuStrip = GetMainContextMenu(Me)
            .ScrollBars = ScrollBars.Vertical
            rngP = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            rngP.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            rngP.StyleNew.ForeColor = Color.Blue
        End With

        ' The example is loaded only after both probability grids have their columns and caption
        ' rows in place.
        LoadExample(1)

        With CType(GetMainMenuStrip(Me), MenuStrip)
            ' A new Font is built because font size cannot be changed in place. Name, style and
            ' unit are copied, and only the size is replaced by the shared scaled value.
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With
        CType(GetFirstSizer(Me), C1.Win.C1Sizer.C1Sizer).SplitterWidth = 8

        ' The loop visits only direct children of the table layout panel, and only Labels and
        ' TextBoxes get the rescaled font. Any control nested deeper keeps its size.
        For Each ctl In CType(GetTableLayoutPanel(Me), TableLayoutPanel).Controls
            If TypeOf ctl Is Label Then
                With ctl
                    .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf ctl Is TextBox Then
                With ctl
                    .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
        Next

        With CType(GetMainTabControl(Me), TabControl)
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With CType(GetFirstGroupBox(Me), GroupBox)
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With CType(GetSecondGroupBox(Me), GroupBox)
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With CType(GetProbabilityGrid(Me), C1FlexGrid)
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With CType(GetLeftProbabilityGrid(Me), C1FlexGrid)
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With CType(GetSumDTextBox(Me), TextBox)
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With CType(GetSumLTextBox(Me), TextBox)
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With CType(GetSumPDLabel(Me), Label)
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With CType(GetSumLLabel(Me), Label)
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With CType(GetButton1(Me), Button)
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        ' The alignment routine is called directly with Nothing for both sender and event
        ' arguments, so its body must not depend on either of them.
        AdjustGridColumnAlignment(Nothing, Nothing)

        ' This second pass over the panel's direct children hooks Numein into every TextBox's
        ' KeyPress, filtering typed characters before they reach the box.
        For Each ctl In CType(GetTableLayoutPanel(Me), TableLayoutPanel).Controls
            If TypeOf ctl Is TextBox Then
                AddHandler ctl.KeyPress, AddressOf Numein
            End If
        Next
        ' KeyPressEdit fires while a cell editor is open, so these handlers filter input typed
        ' into the probability grids. Each grid gets its own handler.
        AddHandler CType(GetProbabilityGrid(Me), C1FlexGrid).KeyPressEdit, AddressOf NumeinFG
        AddHandler CType(GetLeftProbabilityGrid(Me), C1FlexGrid).KeyPressEdit, AddressOf NumeinFGL
        ' Docking the panel to the top is the last step, after its child controls have their new
        ' font sizes.
        CType(GetTableLayoutPanel(Me), TableLayoutPanel).Dock = DockStyle.Top

    End Sub
End Class
End Namespace
