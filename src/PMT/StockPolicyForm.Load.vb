' Prepares the form for use when it loads. It stores the form key and applies shared control
' configuration, then fills the input text boxes with built-in values and lets positive configured
' defaults replace some of them. It then styles the two list grids as one-row, two-column tables
' with a coloured first row, and adds two named cell styles to each grid. Next it rescales the
' fonts of the menu, the table layout's labels, text boxes and check boxes, both grids and Button1
' to the configured size, and sizes the splitter column from Button1's right edge. Finally it
' attaches Numein to the table layout's text boxes and runs the resize handler.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class StockPolicyForm
        Inherits Form

        ''' <summary>
        ''' Order matters here. Hard-coded defaults are set first, positive configured defaults
        ''' override them, and fonts are applied before the splitter is sized from Button1.
        ''' OnFormResize runs last, on grids that are already set up.
        ''' </summary>
        Private Sub HandleFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
            Dim ctl As Control
            Dim grid1 As C1FlexGrid
            Dim headerRange1 As CellRange
            Dim grid2 As C1FlexGrid
            Dim headerRange2 As CellRange
            Dim menu As MenuStrip
            Dim lbl As Control
            Dim txt As Control
            Dim chk As Control
            Dim listGrid1 As C1FlexGrid
            Dim listGrid2 As C1FlexGrid
            Dim btn As Button

            ' The key is stored in the shared defaults before ConfigureFormControls(Me) runs, so
            ' anything that reads CurrentFormKey during that call sees this form's key.
            Geometry.UiDefaults.CurrentFormKey = LookupResource(41026)
            ConfigureFormControls(Me)
            If Geometry.UiDefaults.StartMaximized Then
                WindowState = FormWindowState.Maximized
            End If
            ' KeyPreview lets the form receive key events before the focused control does, and
            ' AcceptButton makes Enter click Button1.
            KeyPreview = True
            AcceptButton = Button1
            FlexchartStil(FlexChart1)
            FlexchartStil(FlexChart2)
            Button1.Text = LookupResource(5418) & Localization.SharedState.ButtonCaption
            _flowState = -1

            EvaluationRight.Enabled = True
            ServiceRight.Enabled = True
            EvaluationLeft.Enabled = True
            HoldTextBox.Enabled = True
            SetupTextBox.Enabled = True
            ServTextBox.Enabled = True
            ' CStr formats with the current culture, so under a comma-decimal culture 0.024
            ' appears as "0,024" and 0.95 as "0,95".
            HoldTextBox.Text = CStr(0.024)
            SetupTextBox.Text = CStr(120)
            EvaluationLeft.Text = CStr(8)
            ServiceRight.Text = CStr(30)
            ServTextBox.Text = CStr(0.95)
            ' This matches the 0.95 shown in ServTextBox, and ValueTwo starts equal to it.
            ValueOne = 0.95F
            ValueTwo = ValueOne
            EvaluationRight.Text = CStr(100)

            ' BuildDensityChart runs after the built-in text values are set and before the
            ' configured defaults below replace any of them.
            BuildDensityChart()

            ' The reorder point and order quantity boxes start read-only, with their check boxes
            ' cleared.
            ReorderPointTextBox.ReadOnly = True
            ReorderPointCheckBox.Checked = False
            OrderQuantityTextBox.ReadOnly = True
            OrderQuantityCheckBox.Checked = False
            DeficitCheckBox.Checked = False

            ' Only values above zero replace the built-in text. For example, an
            ' EvaluationRightDefault of 0 leaves "100" in place. OrderQuantityTextBox received no
            ' built-in value above, so without a positive default it keeps its current text.
            If Geometry.UiDefaults.EvaluationRightDefault > 0.0F Then
                EvaluationRight.Text = Format(Geometry.UiDefaults.EvaluationRightDefault, LookupResource(5492))
            End If
            If Geometry.UiDefaults.EvaluationLeftDefault > 0.0F Then
                EvaluationLeft.Text = Format(Geometry.UiDefaults.EvaluationLeftDefault, LookupResource(2254))
            End If
            If Geometry.UiDefaults.ServiceRightDefault > 0.0F Then
                ServiceRight.Text = Format(Geometry.UiDefaults.ServiceRightDefault, LookupResource(5492))
            End If
            If Geometry.UiDefaults.OrderQuantityDefault > 0.0F Then
                OrderQuantityTextBox.Text = Format(Geometry.UiDefaults.OrderQuantityDefault, LookupResource(5492))
            End If

            ParseMode = 0
            MissingMenuItem.Checked = False
            OptionsMenuItem.Enabled = True
            _startDensity = 0
            _unitPrice = 0
            _demand = 0
            _rowCount = -1

            ' Both grids get styles under the same two resource names. Only the first style of
            ' each pair gets the accent back colour. Because the field is reassigned each time, it
            ' ends up referring to List2's second style.
            _highlightStyle = List1.Styles.Add(LookupResource(21908))
            _highlightStyle.ForeColor = Color.Blue
            _highlightStyle.BackColor = Helpers.FlexGridHelpers.AccentColor
            _highlightStyle = List1.Styles.Add(LookupResource(21884))
            _highlightStyle.ForeColor = Color.Blue
            _highlightStyle = List2.Styles.Add(LookupResource(21908))
            _highlightStyle.ForeColor = Color.Blue
            _highlightStyle.BackColor = Helpers.FlexGridHelpers.AccentColor
            _highlightStyle = List2.Styles.Add(LookupResource(21884))
            _highlightStyle.ForeColor = Color.Blue

            grid1 = List1
            ' With no fixed rows, row 0 is an ordinary cell row. It looks like a header only
            ' because its cell range gets its own style through StyleNew.
            grid1.Rows.Count = 1
            grid1.Rows.Fixed = 0
            grid1.Cols.Count = 2
            grid1.Cols.Fixed = 0
            headerRange1 = grid1.GetCellRange(0, 0, 0, grid1.Cols.Count - 1)
            headerRange1.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            headerRange1.StyleNew.ForeColor = Color.Blue
            List1(0, 0) = Localization.SharedState.FirstListHeader
            grid1.Cols(0).TextAlign = TextAlignEnum.LeftCenter
            grid1.Cols(1).TextAlign = TextAlignEnum.LeftCenter
            grid1.Styles.EmptyArea.BackColor = SystemColors.Window
            grid1.BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            With grid1.Styles
                .Normal.Border.Style = Geometry.UiDefaults.HeaderBorderStyle
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            grid1.AllowEditing = False
            grid1.HighLight = HighLightEnum.Never
            ' Spill lets text that is too long run into empty neighbouring cells, so the header
            ' text in column 0 can extend across column 1.
            grid1.AllowMerging = AllowMergingEnum.Spill
            grid1.ContextMenuStrip = ContextMenuStrip1
            grid1 = Nothing

            grid2 = List2
            grid2.Rows.Count = 1
            grid2.Cols.Count = 2
            grid2.Rows.Fixed = 0
            grid2.Cols.Fixed = 0
            grid2.ScrollBars = ScrollBars.Vertical
            List2(0, 0) = Localization.SharedState.SecondListHeader
            headerRange2 = grid2.GetCellRange(0, 0, 0, grid2.Cols.Count - 1)
            headerRange2.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            headerRange2.StyleNew.ForeColor = Color.Blue
            ' Column 0 is sized to List2's client width as it is at this moment in loading.
            grid2.Cols(0).Width = List2.ClientSize.Width
            grid2.BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            With grid2.Styles
                .Normal.Border.Style = Geometry.UiDefaults.HeaderBorderStyle
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            grid2.AllowEditing = False
            grid2.HighLight = HighLightEnum.Never
            grid2.AllowMerging = AllowMergingEnum.Spill
            grid2.ContextMenuStrip = ContextMenuStrip1
            grid2 = Nothing

            menu = MenuStrip1
            ' Each new Font keeps the old name, style and unit, and changes only the size to
            ' Scale10.
            menu.Font = New Font(menu.Font.Name, CSng(Geometry.UiDefaults.Scale10), menu.Font.Style, menu.Font.Unit)
            menu.AutoSize = True
            menu = Nothing

            C1Sizer1.SplitterWidth = 8

            ' Only direct children of TableLayoutPanel1 are visited, so controls inside nested
            ' containers keep their fonts.
            For Each ctl In TableLayoutPanel1.Controls
                If TypeOf ctl Is Label Then
                    lbl = ctl
                    lbl.Font = New Font(lbl.Font.Name, CSng(Geometry.UiDefaults.Scale10), lbl.Font.Style, lbl.Font.Unit)
                    lbl = Nothing
                End If
                If TypeOf ctl Is TextBox Then
                    txt = ctl
                    txt.Font = New Font(txt.Font.Name, CSng(Geometry.UiDefaults.Scale10), txt.Font.Style, txt.Font.Unit)
                    txt = Nothing
                End If
                If TypeOf ctl Is CheckBox Then
                    chk = ctl
                    chk.Font = New Font(chk.Font.Name, CSng(Geometry.UiDefaults.Scale10), chk.Font.Style, chk.Font.Unit)
                    chk = Nothing
                End If
            Next

            listGrid1 = List1
            listGrid1.Font = New Font(listGrid1.Font.Name, CSng(Geometry.UiDefaults.Scale10), listGrid1.Font.Style, listGrid1.Font.Unit)
            listGrid1 = Nothing
            listGrid2 = List2
            listGrid2.Font = New Font(listGrid2.Font.Name, CSng(Geometry.UiDefaults.Scale10), listGrid2.Font.Style, listGrid2.Font.Unit)
            listGrid2 = Nothing

            btn = Button1
            btn.Font = New Font(btn.Font.Name, CSng(Geometry.UiDefaults.Scale10), btn.Font.Style, btn.Font.Unit)
            btn.AutoSize = True
            btn = Nothing

            ' This must follow the font change and AutoSize on Button1, because those can change
            ' the button's width. For example, Left 12 and Width 80 give a column size of 142.
            C1Sizer1.Grid.Columns(0).Size = Button1.Left + Button1.Width + 50
            C1Sizer1.Grid.Columns(0).IsSplitter = True
            C1Sizer1.Grid.Rows(0).Size = 324

            ' Numein handles KeyPress for every TextBox directly inside the panel. Text boxes
            ' elsewhere on the form do not get it.
            For Each ctl In TableLayoutPanel1.Controls
                If TypeOf ctl Is TextBox Then
                    AddHandler ctl.KeyPress, AddressOf Numein
                End If
            Next

            OptionsMenuItem.Text = Localization.SharedState.OptionsMenuText

            ' The resize handler is called directly with Nothing for both arguments, so it works
            ' on the grids and sizer set up above.
            OnFormResize(Nothing, Nothing)
        End Sub

    End Class
End Namespace
