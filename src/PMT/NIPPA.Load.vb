' Prepares the form when it loads. It sets shared UI defaults: the title, 30 numbered label texts,
' zeroed size entries and the column limit. It then sizes and styles four FlexGrid controls and
' the AddFlow diagram, and sets most fonts to Geometry.UiDefaults.Scale10. The grids get their row
' and column counts before Beispiel(1) and PopulateGrid(0) run, so those calls write into grids
' that are already sized. Column autosizing and the numeric key-press handlers come last, after
' the final fonts are in place.
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow

Namespace PMT
    Partial Public Class NIPPA
        Inherits Form


        ''' <summary>
        ''' Handles the form's Load event. It uses one CellRange variable in turn for each region
        ''' that gets cleared or styled.
        ''' </summary>
        Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

            Dim index As Integer

            Dim range As CellRange

            Geometry.UiDefaults.TitleText = GetResourceByIndex(59424)

            CenterForm(Me)

            If Geometry.UiDefaults.StartMaximized Then
                Me.WindowState = FormWindowState.Maximized
            End If

            ' The value 30 sets both the number of label entries filled below and the grid
            ' heights: 30 + 1 gives 31 rows, row 0 plus one row per entry.
            _gridColumnIndex = 30

            For index = 1 To 30
                ' Each label text is the resource string followed by the index with default
                ' formatting, so index 7 gets the resource text with "7" appended. Every
                ' Sizes(index, 1) entry from 1 to 30 is reset to 0.
                Geometry.UiDefaults.LabelTexts(index) = GetResourceByIndex(5564) & Format(index)
                Geometry.UiDefaults.Sizes(index, 1) = 0
            Next

            ' With KeyPreview on, the form receives key events before the focused control does.
            Me.KeyPreview = True

            With StatusStrip1
                .BackColor = Geometry.UiDefaults.LightBlueColor
                .ForeColor = Color.White
                .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With

            ' SystemGrid becomes 31 rows by 22 columns and ResultGrid 31 rows by 3 columns.
            SystemGrid.Rows.Count = _gridColumnIndex + 1
            SystemGrid.Cols.Count = 22

            ResultGrid.Rows.Count = _gridColumnIndex + 1
            ResultGrid.Cols.Count = 3

            Beispiel(1)

            ' Copies this form's _columnLimit into the shared defaults after Beispiel(1) has run.
            Geometry.UiDefaults.ColumnLimit = _columnLimit

            FirstButton.Text = GetResourceByIndex(5418) & Localization.SharedState.ButtonSuffix1

            PopulateGrid(0)

            With ResultGrid
                ' The range runs from row 1 to the last row across every column, which is rows 1
                ' to 30 with the counts above. ClearFlags.Content removes values only, so row 0
                ' and the cell styles remain.
                range = .GetCellRange(1, 0, .Rows.Count - 1, .Cols.Count - 1)
                range.Clear(ClearFlags.Content)
            End With

            With SystemGrid

                ' With no fixed rows or columns, row 0 is an ordinary cell row; it is styled as a
                ' header further down.
                .Cols.Fixed = 0
                .Rows.Fixed = 0

                ' Centers the text of every one of the 22 columns, for normal and fixed cells
                ' alike.
                For index = 0 To .Cols.Count - 1
                    .Cols.Item(index).TextAlign = TextAlignEnum.CenterCenter
                    .Cols.Item(index).TextAlignFixed = TextAlignEnum.CenterCenter
                Next

                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                .AllowSorting = AllowSortingEnum.MultiColumn

                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With

                .HighLight = HighLightEnum.Never
                .EndUpdate()
                .ContextMenuStrip = ContextMenuStrip1

                ' Two named styles are added to the grid's style collection. After both additions,
                ' _headerCellStyle refers to the second style, with OrangeRed text on white, and
                ' the first stays reachable by its name.
                _headerCellStyle = .Styles.Add(GetResourceByIndex(42252))
                _headerCellStyle.BackColor = Color.Yellow

                _headerCellStyle = .Styles.Add(GetResourceByIndex(44614))
                _headerCellStyle.ForeColor = Color.OrangeRed
                _headerCellStyle.BackColor = Color.White

                .ScrollBars = ScrollBars.Both

                ' StyleNew gives row 0, across all columns, its own style: blue text on the accent
                ' background.
                range = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                range.StyleNew.ForeColor = Color.Blue
                range.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor

            End With

            ' ResultGrid gets the same alignment, border, sorting and header-row styling as
            ' SystemGrid, but no named styles.
            With ResultGrid

                .Rows.Fixed = 0
                .Cols.Fixed = 0

                For index = 0 To .Cols.Count - 1
                    .Cols.Item(index).TextAlign = TextAlignEnum.CenterCenter
                    .Cols.Item(index).TextAlignFixed = TextAlignEnum.CenterCenter
                Next

                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                .AllowSorting = AllowSortingEnum.MultiColumn

                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With

                .HighLight = HighLightEnum.Never
                .EndUpdate()
                .ContextMenuStrip = ContextMenuStrip1

                range = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                range.StyleNew.ForeColor = Color.Blue
                range.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor

                .ScrollBars = ScrollBars.Both

            End With

            ' ListGrid is reduced to a single read-only column that fills the client width. Its
            ' one row holds the shared header text.
            With ListGrid

                .Cols.Count = 1
                .Cols.Item(0).Width = .ClientSize.Width
                .Rows.Count = 1
                .Rows.Fixed = 0
                .Cols.Fixed = 0
                .Cols.Item(0).TextAlign = TextAlignEnum.LeftCenter

                ListGrid(0, 0) = Localization.SharedState.HeaderText

                range = ListGrid.GetCellRange(0, 0, 0, 0)
                range.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                range.StyleNew.ForeColor = Color.Blue

                .AllowEditing = False
                .AllowSorting = AllowSortingEnum.None

                With .Styles
                    .Normal.Border.Style = BorderStyleEnum.None
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With

                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                .AllowSorting = AllowSortingEnum.MultiColumn
                .Styles.EmptyArea.BackColor = SystemColors.Window
                .HighLight = HighLightEnum.Never
                .ScrollBars = ScrollBars.Vertical
                .EndUpdate()
                .ContextMenuStrip = ContextMenuStrip1

            End With

            ' SecondGrid is set up like ListGrid: column 0 fills the client width, and one header
            ' row in the accent colors holds the shared header text.
            With SecondGrid

                .Cols.Item(0).Width = .ClientSize.Width
                .Rows.Count = 1
                .Rows.Fixed = 0
                .Cols.Fixed = 0
                .Cols.Item(0).TextAlign = TextAlignEnum.LeftCenter

                SecondGrid(0, 0) = Localization.SharedState.HeaderText

                range = SecondGrid.GetCellRange(0, 0, 0, 0)
                range.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                range.StyleNew.ForeColor = Color.Blue

                .AllowEditing = False
                .AllowSorting = AllowSortingEnum.None

                With .Styles
                    .Normal.Border.Style = BorderStyleEnum.None
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With

                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                .AllowSorting = AllowSortingEnum.MultiColumn
                .Styles.EmptyArea.BackColor = SystemColors.Window
                .HighLight = HighLightEnum.Never
                .ScrollBars = ScrollBars.Vertical
                .EndUpdate()
                .ContextMenuStrip = ContextMenuStrip1

            End With

            ' Turning off CanDrawLink and CanDrawNode stops the user from drawing links or nodes
            ' by hand. The DefLinkProp and DefNodeProp settings are the defaults for links and
            ' nodes that code adds.
            With AddFlow1
                .CanDrawLink = False
                .CanDrawNode = False
                .DefLinkProp.LineStyle = LineStyle.Line
                .DefNodeProp.FillColor = Color.AliceBlue
                .ContextMenuStrip = ContextMenuStrip2
            End With

            StatusLabel.Text = Nothing

            With MenuStrip1
                .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                .AutoSize = True
            End With

            C1Sizer1.SplitterWidth = 8

            ' Only Label and TextBox children of the panel are resized; other control types keep
            ' their designer font. Each new Font keeps the old name, style and unit and changes
            ' only the size.
            For Each ctl As Control In TableLayoutPanel1.Controls

                If TypeOf ctl Is Label Then
                    With ctl
                        .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                    End With
                End If

                If TypeOf ctl Is TextBox Then
                    With ctl
                        .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                    End With
                End If

            Next

            ' The four grids get their scaled fonts after styling and before AutoSizeColumns, so
            ' column widths are measured with the final font.
            With SystemGrid
                .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With

            With ListGrid
                .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With

            With SecondGrid
                .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With

            With ResultGrid
                .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With

            With FirstButton
                .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                .AutoSize = True
            End With

            ' Called directly with Nothing for sender and event args. It runs after every font
            ' change so the widths match the text as it will be drawn.
            AutoSizeColumns(Nothing, Nothing)

            ' The KeyPressEdit handlers are attached only after the grids are filled and styled.
            ' SystemGrid and ResultGrid each get their own handler.
            AddHandler SystemGrid.KeyPressEdit, AddressOf NumeinFG

            AddHandler ResultGrid.KeyPressEdit, AddressOf NumeinFGE

        End Sub


    End Class
End Namespace
