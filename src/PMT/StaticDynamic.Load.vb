' Sets up the form when it first loads. It sets the caption, window state and which menu items are
' visible and checked, loads example 1, resets paging state and prepares the status strip. It then
' lays out three FlexGrids and the chart, rescales fonts to UiDefaults.Scale10, and attaches
' key-press handlers to the grid editor and text boxes. The steps run in sequence in one handler,
' and the column-width calculations rely on each grid's column count being set before its width
' loop runs.
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart
Imports Geometry
Imports Localization

Namespace PMT
    Partial Public Class StaticDynamic
        Inherits System.Windows.Forms.Form

        Private Sub ConfigureGrids(sender As Object, e As EventArgs) Handles MyBase.Load
            Dim col As Integer
            Dim ctrl As Control

            InvokeExternalOperation(Me)
            UiDefaults.CurrentCaption = LookupResource(69884)

            'open maximized when configured
            If UiDefaults.StartMaximized Then
                Me.WindowState = FormWindowState.Maximized
            End If
            ' With KeyPreview on, the form sees key events before the focused control does.
            Me.KeyPreview = True

            'menus
            GetDetermineQuantityMenuItem(Me).Checked = _isCalculating
            GetOptionsMenuItem(Me).Visible = True
            GetAlphaCMenuItem(Me).Visible = False
            GetAlphaServiceGradMenuItem(Me).Visible = False
            GetBetaServiceGradMenuItem(Me).Visible = False
            GetMenuItemTwo(Me).Visible = False

            LoadExample(1)
            ' The pending state and both scroll positions are reset after example 1 loads, so
            ' loading starts from the first position.
            _pendingState = 1
            GetButton1(Me).Text = LookupResource(5418) & SharedState.StartCaption
            _scrollPosition = 0
            _lastPosition = 0

            'status strip
            GetToolStripStatusLabel(Me).Text = Nothing
            GetToolStripStatusLabel(Me).Visible = True
            GetToolStripProgressBar(Me).Visible = False
            GetStatusStrip(Me).Refresh()

            ' Both grade menu items were hidden above, but their checked state still matters: Beta
            ' starts checked and Alpha does not.
            GetAlphaServiceGradMenuItem(Me).Checked = False
            GetBetaServiceGradMenuItem(Me).Checked = True
            GetServicegradLabel(Me).Text = LookupResource(285962) & SharedState.GradeLabelText & LookupResource(2656)

            'grids
            With DirectCast(GetGrid3(Me), C1FlexGrid)
                ' BeginUpdate suppresses repainting while the grid is reconfigured. It is paired
                ' with the EndUpdate at the end of this block.
                .BeginUpdate()
                .Cols.Count = 11
                .Cols.Fixed = 0
                .Rows.Fixed = 0
                .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                .Cols(1).TextAlign = TextAlignEnum.CenterCenter
                .BorderStyle = UiDefaults.DefaultBorderStyle
                .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
                .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
                .Styles.EmptyArea.BackColor = SystemColors.Window
                .Styles.Editor.BackColor = Color.GreenYellow
                .HighLight = HighLightEnum.Never
                .AllowMerging = AllowMergingEnum.Spill
                .AllowSorting = AllowSortingEnum.None
                .AllowEditing = True
                .ContextMenuStrip = GetContextMenuStrip(Me)
                ' Column 0 keeps its current width, and columns 1 to 10 share the remaining client
                ' width equally. For example, a 1050-pixel client with a 50-pixel column 0 gives
                ' (1050 - 50) / 10 = 100 per column. CInt rounds each share, so the total can
                ' differ slightly from the client width.
                For col = 1 To .Cols.Count - 1
                    .Cols(col).Width = CInt((.ClientSize.Width - .Cols(0).Width) / (.Cols.Count - 1))
                Next
                .EndUpdate()
            End With

            With DirectCast(GetGrid1(Me), C1FlexGrid)
                .BeginUpdate()
                .Cols.Count = 7
                .Cols.Fixed = 0
                .Rows.Fixed = 0
                .Cols(0).TextAlign = TextAlignEnum.RightCenter
                .BorderStyle = UiDefaults.DefaultBorderStyle
                .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
                .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
                .Styles.EmptyArea.BackColor = SystemColors.Window
                .Styles.Editor.BackColor = Color.GreenYellow
                .HighLight = HighLightEnum.Never
                .AllowMerging = AllowMergingEnum.Spill
                .AllowSorting = AllowSortingEnum.None
                .AllowEditing = True
                .ContextMenuStrip = GetContextMenuStrip(Me)
                ' The same equal split as Grid3, but over 6 columns, and each column is also
                ' right-aligned.
                For col = 1 To .Cols.Count - 1
                    .Cols(col).Width = CInt((.ClientSize.Width - .Cols(0).Width) / (.Cols.Count - 1))
                    .Cols(col).TextAlign = TextAlignEnum.RightCenter
                Next
                .EndUpdate()
            End With

            With DirectCast(GetProtocolGrid(Me), C1FlexGrid)
                .BeginUpdate()
                ' The column count follows _periodCount but is capped at 11. For example,
                ' _periodCount 4 gives 5 columns, while 20 gives 11. With _periodCount 0 only
                ' column 0 exists, and the width loop below never runs.
                .Cols.Count = Math.Min(_periodCount + 1, 11)
                .Cols.Fixed = 0
                .Rows.Fixed = 0
                ' Unlike the other grids, column 0 here is first given an equal share,
                ' ClientSize.Width / Cols.Count. For example, with width 500 and 5 columns, column
                ' 0 gets 100 and the remaining 400 is split into 100 for each other column.
                .Cols(0).Width = CInt(.ClientSize.Width / .Cols.Count)
                .Cols(0).TextAlign = TextAlignEnum.LeftCenter
                .BorderStyle = UiDefaults.DefaultBorderStyle
                .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
                .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
                .Styles.EmptyArea.BackColor = SystemColors.Window
                .Styles.Editor.BackColor = Color.GreenYellow
                .HighLight = HighLightEnum.Never
                .AllowMerging = AllowMergingEnum.Spill
                .AllowSorting = AllowSortingEnum.None
                .AllowEditing = True
                .ContextMenuStrip = GetContextMenuStrip(Me)
                For col = 1 To .Cols.Count - 1
                    .Cols(col).Width = CInt((.ClientSize.Width - .Cols(0).Width) / (.Cols.Count - 1))
                Next
                .EndUpdate()
            End With

            'chart
            InvokeBridgeHelper(GetFlexChart(Me))
            ' Clearing the series makes the chart start with no data.
            DirectCast(GetFlexChart(Me), FlexChart).Series.Clear()
            GetFlexChart(Me).ContextMenuStrip = GetContextMenuStrip2(Me)
            GetCvBox(Me).Anchor = AnchorStyles.Right

            'fonts
            With DirectCast(GetMainMenu(Me), MenuStrip)
                ' Each font is rebuilt with the same name, style and unit, and only the size
                ' changes to Scale10 as a Single.
                .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
                .AutoSize = True
            End With

            With DirectCast(GetTabControl(Me), TabControl)
                .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With

            ' Only direct children of the table layout panel that are Labels or TextBoxes are
            ' rescaled.
            For Each ctrl In GetTableLayoutPanel(Me).Controls
                If TypeOf ctrl Is Label Then
                    With ctrl
                        .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
                    End With
                End If
                If TypeOf ctrl Is TextBox Then
                    With ctrl
                        .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
                    End With
                End If
            Next

            With DirectCast(GetButton1(Me), Button)
                .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
                .AutoSize = True
            End With

            With DirectCast(GetStatusStrip(Me), StatusStrip)
                .BackColor = UiDefaults.LightBlueColor
                .ForeColor = Color.White
                .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With

            ' Called directly with Nothing for both arguments, after the grids and fonts have been
            ' configured.
            DistributeColumnWidths(Nothing, Nothing)

            'input checks
            AddHandler DirectCast(GetGrid3(Me), C1FlexGrid).KeyPressEdit, New KeyPressEditEventHandler(AddressOf NumeinFG)

            ' Every TextBox directly inside the table layout panel gets the same KeyPress handler.
            For Each ctrl In GetTableLayoutPanel(Me).Controls
                If TypeOf ctrl Is TextBox Then
                    AddHandler ctrl.KeyPress, New KeyPressEventHandler(AddressOf Numein)
                End If
            Next

            ' Docking is applied last, after all fonts and handlers are in place.
            GetTableLayoutPanel(Me).Dock = DockStyle.Top
        End Sub

    End Class
End Namespace
