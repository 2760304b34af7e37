' Sets up the chart form when it loads by placing the window, seeding three count boxes and sizing
' the grids from them, and styling four FlexGrids the same way. It then fills two value arrays
' with starting numbers and copies them into the preview and format grids, rescales fonts and
' builds the chart. The order matters: grid sizes depend on the counts, the arrays are filled
' after FormatGrids runs, BuildChart runs once data and fonts are in place, and the numeric key
' handlers are attached last.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class ChartGridForm
        Inherits Form

        Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles Me.Load
            Dim n As Integer
            Dim m As Integer
            Dim ctl As Control

            Geometry.UiDefaults.CurrentTitle = ""
            CenterForm()
            If Geometry.UiDefaults.StartMaximized Then
                Me.WindowState = FormWindowState.Maximized
            End If
            Me.AutoSize = True

            NPBox.Text = CStr(2)
            NTBox.Text = CStr(6)
            NJBox.Text = CStr(3)
            ' The counts are read back from the boxes with CInt, so they always match the text
            ' shown: SeriesCount 2, ColumnCount 6, RowCount 3.
            SeriesCount = CInt(NPBox.Text)
            ColumnCount = CInt(NTBox.Text)
            RowCount = CInt(NJBox.Text)

            ' Each grid gets one more row and column than its count because the fill loops below
            ' index from 1, which leaves row and column 0 for headings. With the defaults,
            ' PreviewGrid is 3 by 7, FormatGrid2 is 4 by 3 and ResultGrid is 4 by 7.
            PreviewGrid.Cols.Count = ColumnCount + 1
            FormatGrid2.Cols.Count = SeriesCount + 1
            ResultGrid.Cols.Count = ColumnCount + 1
            PreviewGrid.Rows.Count = SeriesCount + 1
            FormatGrid2.Rows.Count = RowCount + 1
            ResultGrid.Rows.Count = RowCount + 1

            With PreviewGrid
                ' With no fixed rows or columns, row 0 is an ordinary cell row, so the heading
                ' look is applied by hand through GetCellRange further down.
                .Rows.Fixed = 0
                .Cols.Fixed = 0
                For n = 0 To .Cols.Count - 1
                    .Cols(n).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(n).TextAlignFixed = TextAlignEnum.CenterCenter
                Next
                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .HighLight = HighLightEnum.Never
                .AllowSorting = AllowSortingEnum.None
                .ContextMenuStrip = ContextMenuStrip1
                ' The range spans row 0 across every column, and StyleNew gives it its own style
                ' so the accent background and blue text touch only that heading row.
                With .GetCellRange(0, 0, 0, .Cols.Count - 1)
                    .StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                    .StyleNew.ForeColor = Color.Blue
                End With
            End With

            With FormatGrid2
                .Rows.Fixed = 0
                .Cols.Fixed = 0
                For n = 0 To .Cols.Count - 1
                    .Cols(n).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(n).TextAlignFixed = TextAlignEnum.CenterCenter
                Next
                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .HighLight = HighLightEnum.Never
                ' Merging is turned off here, while ResultGrid and ItemGrid use Spill, which lets
                ' text run into empty neighbouring cells; PreviewGrid keeps whatever merge setting
                ' it already has.
                .AllowMerging = AllowMergingEnum.None
                .AllowSorting = AllowSortingEnum.None
                .ContextMenuStrip = ContextMenuStrip1
                With .GetCellRange(0, 0, 0, .Cols.Count - 1)
                    .StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                    .StyleNew.ForeColor = Color.Blue
                End With
            End With

            With ResultGrid
                .Rows.Fixed = 0
                .Cols.Fixed = 0
                For n = 0 To .Cols.Count - 1
                    .Cols(n).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(n).TextAlignFixed = TextAlignEnum.CenterCenter
                Next
                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .HighLight = HighLightEnum.Never
                .AllowMerging = AllowMergingEnum.Spill
                ' ResultGrid cannot be edited, so it gets no KeyPressEdit handler at the end.
                .AllowEditing = False
                .AllowSorting = AllowSortingEnum.None
                .ContextMenuStrip = ContextMenuStrip1
                With .GetCellRange(0, 0, 0, .Cols.Count - 1)
                    .StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                    .StyleNew.ForeColor = Color.Blue
                End With
            End With

            With ItemGrid
                .Cols.Fixed = 0
                .Rows.Fixed = 0
                ' ItemGrid's first column is stretched to the grid's client width at load time,
                ' and its first cell is cleared.
                .Cols(0).Width = .ClientSize.Width
                ItemGrid(0, 0) = ""
                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                With .Styles
                    .Normal.Border.Style = BorderStyleEnum.None
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .HighLight = HighLightEnum.Never
                .AllowMerging = AllowMergingEnum.Spill
                .AllowEditing = False
                .AllowSorting = AllowSortingEnum.None
                .ContextMenuStrip = ContextMenuStrip1
                With .GetCellRange(0, 0, 0, .Cols.Count - 1)
                    .StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                    .StyleNew.ForeColor = Color.Blue
                End With
            End With

            ' FormatGrids is called directly with Nothing for sender and event args, so it must
            ' not depend on either.
            FormatGrids(Nothing, Nothing)

            ' The seed values fill indices 1 to 2 by 1 to 6, which is the SeriesCount by
            ' ColumnCount shape set above; index 0 stays unused. If the default counts change,
            ' these assignments must change with them.
            _matrixValues(1, 1) = 100
            _matrixValues(1, 2) = 80
            _matrixValues(1, 3) = 120
            _matrixValues(1, 4) = 100
            _matrixValues(1, 5) = 120
            _matrixValues(1, 6) = 60
            _matrixValues(2, 1) = 40
            _matrixValues(2, 2) = 0
            _matrixValues(2, 3) = 60
            _matrixValues(2, 4) = 0
            _matrixValues(2, 5) = 40
            _matrixValues(2, 6) = 0

            ' LeftMatrix is seeded as 3 rows by 2 columns, the RowCount by SeriesCount shape that
            ' the FormatGrid2 loop reads.
            LeftMatrix(1, 1) = 0.4
            LeftMatrix(1, 2) = 1.6
            LeftMatrix(2, 1) = 0.6
            LeftMatrix(2, 2) = 2.4
            LeftMatrix(3, 1) = 2
            LeftMatrix(3, 2) = 2

            PopulateGrid()

            For n = 1 To SeriesCount
                For m = 1 To ColumnCount
                    ' Format with an empty format string gives general number text, so 100 becomes
                    ' "100" and 0.4 becomes "0.4", with the current culture's decimal separator.
                    PreviewGrid(n, m) = Format(_matrixValues(n, m), "")
                Next
            Next

            For n = 1 To RowCount
                For m = 1 To SeriesCount
                    FormatGrid2(n, m) = Format(LeftMatrix(n, m), "")
                Next
            Next

            ' The chart is repainted here, and BuildChart later builds it again once the fonts are
            ' set.
            FlexChart1.Refresh()

            With MainMenu
                ' Each font is rebuilt with the same name, style and unit, and only the size is
                ' taken from Scale10; CSng is needed because the Font constructor takes a Single.
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                .AutoSize = True
            End With

            GridSizer.SplitterWidth = 8

            ' Only the Label and TextBox controls placed directly in MainLayoutPanel are resized,
            ' and controls nested deeper are left alone.
            For Each ctl In MainLayoutPanel.Controls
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

            With PreviewGrid
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With FormatGrid2
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With GroupBox1
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With GroupBox2
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With ResultGrid
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With ItemGrid
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With TabControl1
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Button1
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                .AutoSize = True
            End With

            ' The chart is built after the data and the font sizes are final, again with Nothing
            ' arguments.
            BuildChart(Nothing, Nothing)

            ' KeyPressEdit fires while a cell is being edited, so each editable grid gets its own
            ' numeric filter; ResultGrid and ItemGrid need none because editing is off for them.
            AddHandler PreviewGrid.KeyPressEdit, AddressOf NumeinFG
            AddHandler FormatGrid2.KeyPressEdit, AddressOf NumeinFGJ

            ' A second pass over the panel attaches Numein to every direct TextBox, including the
            ' three count boxes filled above.
            For Each ctl In MainLayoutPanel.Controls
                If TypeOf ctl Is TextBox Then
                    AddHandler ctl.KeyPress, AddressOf Numein
                End If
            Next
        End Sub
    End Class
End Namespace
