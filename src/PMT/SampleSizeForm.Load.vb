' Prepares the sample-size form once, when it loads: it resets selection and chart tracking, loads
' the first example, derives two scale factors from a base value and a spread, and then configures
' the four FlexGrid controls. After the grids, it rescales the fonts of menus, tabs, group boxes,
' grids and chosen labels and text boxes to one size, runs the grid layout, and attaches key-press
' filters to text boxes and grid editors. Fonts are set before ApplyGridLayout is called, and the
' key handlers are attached only after every control has been configured.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Class SampleSizeForm
        Inherits System.Windows.Forms.Form

        Private Sub SampleSizeForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            Dim ctl As System.Windows.Forms.Control
            Dim leftHeaderRange As CellRange
            Dim headerRange As CellRange

            DisplayViewHelper(Me)
            Geometry.UiDefaults.FormCaption = ""
            If Geometry.UiDefaults.MaximizeForms Then
                Me.WindowState = FormWindowState.Maximized
            End If
            ReleaseViewHelper(Me.ResultChart)
            Me.KeyPreview = True
            ' A value of -1 lies outside every zero-based index, so _selectedRow and the two state
            ' fields start out pointing at nothing chosen.
            State = -1
            _selectedRow = -1
            _chartState = -1
            ChartMode = 1
            _elapsedTicks = 0
            ' Nbox is cleared on the next line, after LoadExample(1), so any text that call puts
            ' in Nbox does not survive.
            LoadExample(1)
            Me.Nbox.Text = ""
            BaseValue = 10
            Spread = 3
            ' The ^ operator yields Double, which CSng narrows. With BaseValue 10 and Spread 3,
            ' Scale is 100 / 9 ≈ 11.11.
            Scale = CSng(BaseValue ^ 2 / Spread ^ 2)
            ' This works out to Spread squared over BaseValue: 1 / (10 / 9) = 0.9 for the values
            ' above.
            InverseScale = CSng(1 / (BaseValue / Spread ^ 2))

            With Me.PrimaryGrid
                ' With no fixed rows or columns, row 0 is an ordinary cell row. It serves as a
                ' caption row, with column 0 left blank and columns 1 and 2 captioned.
                .Rows.Count = 1
                .Cols.Count = 3
                .Cols.Fixed = 0
                .Rows.Fixed = 0
                .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                .Cols(1).TextAlign = TextAlignEnum.CenterCenter
                .Cols(2).TextAlign = TextAlignEnum.CenterCenter
                Me.PrimaryGrid(0, 0) = ""
                Me.PrimaryGrid(0, 1) = Localization.SharedState.PrimaryColumn1Caption
                Me.PrimaryGrid(0, 2) = Localization.SharedState.PrimaryColumn2Caption
                ' The / operator divides in floating point and CInt rounds to the nearest integer;
                ' a 301-pixel client width gives 100.33 and so a 100-pixel first column.
                .Cols(0).Width = CInt(.ClientSize.Width / 3)
                .AllowSorting = AllowSortingEnum.None
                .HighLight = HighLightEnum.Never
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                .ContextMenuStrip = Me.GridContextMenu
            End With

            ' Two columns with the caption written only in (0,0). Spill merging, set below, lets
            ' long caption text run into the empty cell beside it instead of being clipped.
            With Me.SecondaryGrid
                .Rows.Count = 1
                .Cols.Count = 2
                .Rows.Fixed = 0
                .Cols.Fixed = 0
                .Cols(0).TextAlign = TextAlignEnum.LeftCenter
                .Cols(1).TextAlign = TextAlignEnum.LeftCenter
                .Cols(0).TextAlignFixed = TextAlignEnum.LeftCenter
                .Cols(1).TextAlignFixed = TextAlignEnum.LeftCenter
                Me.SecondaryGrid(0, 0) = Localization.SharedState.SecondaryCaption
                .AllowSorting = AllowSortingEnum.None
                .HighLight = HighLightEnum.Never
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                .AllowMerging = AllowMergingEnum.Spill
                .ContextMenuStrip = Me.GridContextMenu
            End With

            ' The row count is not set here, so it keeps its designer value. Each column gets half
            ' the client width, for example 150 pixels each at a width of 300.
            With Me.ProbabilityGridLeft
                .Cols.Count = 2
                .Rows.Fixed = 0
                .Cols.Fixed = 0
                .Cols(0).Width = CInt(.ClientSize.Width / 2)
                .Cols(1).Width = CInt(.ClientSize.Width / 2)
                .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                .Cols(1).TextAlign = TextAlignEnum.CenterCenter
                .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
                Me.ProbabilityGridLeft(0, 0) = ""
                Me.ProbabilityGridLeft(0, 1) = ""
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                .Styles.EmptyArea.BackColor = SystemColors.Window
                .HighLight = HighLightEnum.Never
                .AllowEditing = True
                .AllowSorting = AllowSortingEnum.None
                ' Places the cursor on row 1, the first row under the caption row 0.
                .Select(1, 0)
                .ContextMenuStrip = Me.GridContextMenu
                .ScrollBars = System.Windows.Forms.ScrollBars.Vertical
                ' Because Rows.Fixed is 0, the caption row is an ordinary editable row. Only this
                ' StyleNew on the range spanning row 0 across every column sets it apart visually.
                leftHeaderRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                leftHeaderRange.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                leftHeaderRange.StyleNew.ForeColor = Color.Blue
            End With

            ' Configured like ProbabilityGridLeft, with the same editing, scroll, selection and
            ' caption-row styling, so the two grids look and behave alike.
            With Me.ProbabilityGrid
                .Cols.Count = 2
                .Rows.Fixed = 0
                .Cols.Fixed = 0
                .Cols(0).Width = CInt(.ClientSize.Width / 2)
                .Cols(1).Width = CInt(.ClientSize.Width / 2)
                .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                .Cols(1).TextAlign = TextAlignEnum.CenterCenter
                .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
                Me.ProbabilityGrid(0, 0) = ""
                Me.ProbabilityGrid(0, 1) = ""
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
                .ContextMenuStrip = Me.GridContextMenu
                .ScrollBars = System.Windows.Forms.ScrollBars.Vertical
                headerRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                headerRange.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                headerRange.StyleNew.ForeColor = Color.Blue
            End With

            With Me.MenuStrip1
                ' A Font's size cannot be changed in place, so a new Font is built. It keeps the
                ' name, style and unit and swaps only the size for Scale10. The same pattern
                ' repeats for every control below.
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                .AutoSize = True
            End With
            Me.SplitContainer1.SplitterWidth = 8
            With Me.MainTabControl
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With

            ' Only direct Label and TextBox children of MainLayoutPanel are resized. Controls
            ' nested inside other containers and controls of other types keep their fonts.
            For Each ctl In Me.MainLayoutPanel.Controls
                If TypeOf ctl Is System.Windows.Forms.Label Then
                    With ctl
                        .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                    End With
                ElseIf TypeOf ctl Is System.Windows.Forms.TextBox Then
                    With ctl
                        .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                    End With
                End If
            Next

            With Me.MainTabControl
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Me.OptionsGroupBox
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Me.MethodGroupBox
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Me.SizeGroupBox
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Me.ProbabilityGrid
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Me.ProbabilityGridLeft
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Me.SumDTextBox
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Me.SumLTextBox
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Me.SumPDLabel
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Me.SumPLabel
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Me.Button1
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                .AutoSize = True
            End With

            ' The same Label and TextBox resizing is applied to the direct children of
            ' SizeGroupBox.
            For Each ctl In Me.SizeGroupBox.Controls
                If TypeOf ctl Is System.Windows.Forms.Label Then
                    With ctl
                        .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                    End With
                ElseIf TypeOf ctl Is System.Windows.Forms.TextBox Then
                    With ctl
                        .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                    End With
                End If
            Next

            ' The layout routine has an event-handler signature, so it is called directly with
            ' Nothing for both sender and arguments. By this point every font has its final size.
            ApplyGridLayout(Nothing, Nothing)

            ' Numein is attached to the KeyPress event of TextBox children of MainLayoutPanel
            ' only. Text boxes inside SizeGroupBox do not get it from this loop.
            For Each ctl In Me.MainLayoutPanel.Controls
                If TypeOf ctl Is System.Windows.Forms.TextBox Then
                    AddHandler ctl.KeyPress, AddressOf Numein
                End If
            Next

            ' KeyPressEdit is raised for keys typed into a grid's cell editor, not for the grid
            ' itself. Each probability grid gets its own filter routine.
            AddHandler Me.ProbabilityGrid.KeyPressEdit, AddressOf NumeinFG
            AddHandler Me.ProbabilityGridLeft.KeyPressEdit, AddressOf NumeinFGL
            ' Docking is applied last, after fonts and the grid layout have been set.
            Me.MainLayoutPanel.Dock = DockStyle.Top
        End Sub

    End Class
End Namespace
