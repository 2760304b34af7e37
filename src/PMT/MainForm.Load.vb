' Sets up the main form when it loads. It applies layout and startup settings, registers three
' named cell styles on List1 and List2, and shapes List1, List2 and List3 as borderless single-row
' grids with a shared context menu. It attaches the Numein key handler to every TextBox in the two
' layout panels, sets Button1 as the Enter-key button, and finally rescales fonts to
' UiDefaults.Scale10. The styles must be registered before the grid blocks, which look them up by
' key.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Helpers
Imports Localization

Namespace PMT
    Partial Public Class MainForm
        Inherits Form

        Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
            Dim objCtl As Control
            Dim rngList2 As CellRange
            Dim rngList1 As CellRange

            ApplyLayoutUpdate(Me)
            ' The view is set before the maximize check and ApplyScenario(1), so both run with
            ' this view already current.
            UiDefaults.CurrentView = CreateFromIndex(75062)
            If UiDefaults.StartMaximized Then
                Me.WindowState = FormWindowState.Maximized
            End If
            ' With KeyPreview on, the form sees key events before the focused control does.
            Me.KeyPreview = True
            ApplyScenario(1)

            ' Each Styles.Add result is kept in _highlightStyle only long enough to set its
            ' colours. After the next block the field holds List2's third style.
            _highlightStyle = List1.Styles.Add(CreateFromIndex(21862))
            _highlightStyle.ForeColor = Color.Red
            _highlightStyle = List1.Styles.Add(CreateFromIndex(21884))
            _highlightStyle.ForeColor = Color.Blue
            _highlightStyle = List1.Styles.Add(CreateFromIndex(21908))
            _highlightStyle.ForeColor = Color.Blue
            _highlightStyle.BackColor = FlexGridHelpers.AccentColor

            ' List2 gets the same three keys and colours as List1, so a key such as the one from
            ' index 21908 resolves to an equivalent style in either grid.
            _highlightStyle = List2.Styles.Add(CreateFromIndex(21862))
            _highlightStyle.ForeColor = Color.Red
            _highlightStyle = List2.Styles.Add(CreateFromIndex(21884))
            _highlightStyle.ForeColor = Color.Blue
            _highlightStyle = List2.Styles.Add(CreateFromIndex(21908))
            _highlightStyle.ForeColor = Color.Blue
            _highlightStyle.BackColor = FlexGridHelpers.AccentColor

            ' List3 has no fixed rows or columns. It is a plain one-row, five-column strip whose
            ' active editor shows a GreenYellow background.
            With List3
                .Rows.Count = 1
                .Rows.Fixed = 0
                .Cols.Count = 5
                .Cols.Fixed = 0
                .BorderStyle = Util.BaseControls.BorderStyleEnum.None
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .HighLight = HighLightEnum.Never
                .AllowMerging = AllowMergingEnum.Spill
                .ContextMenuStrip = ContextMenuStrip1
            End With

            With List2
                .Rows.Count = 1
                .Rows.Fixed = 0
                .Cols.Count = 2
                .Cols.Fixed = 0
                ' Row 0 spans both columns and takes the style registered under index 21908, blue
                ' on the accent colour. The lookup depends on the Styles.Add calls above having
                ' run first.
                rngList2 = .GetCellRange(0, 0, 0, 1)
                rngList2.Style = List2.Styles(CreateFromIndex(21908))
                ' Only cell (0,0) gets text. With AllowMerging set to Spill, a long title can
                ' overflow into the empty cell (0,1).
                List2(0, 0) = SharedState.TitleText
                .Cols(0).TextAlign = TextAlignEnum.LeftCenter
                .Cols(1).TextAlign = TextAlignEnum.LeftCenter
                ' Each column gets half the client width, rounded by CInt to the nearest even
                ' value on ties. For example, a width of 301 gives 150.5, which rounds to 150 for
                ' both columns, so the total is 300.
                .Cols(0).Width = CInt(.ClientSize.Width * 0.5)
                .Cols(1).Width = CInt(.ClientSize.Width * 0.5)
                .BorderStyle = Util.BaseControls.BorderStyleEnum.None
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .HighLight = HighLightEnum.Never
                .AllowMerging = AllowMergingEnum.Spill
                .ContextMenuStrip = ContextMenuStrip1
            End With

            ' List1 mirrors List2, except that its border comes from UiDefaults.DefaultBorderStyle
            ' rather than being forced to None.
            With List1
                .Rows.Count = 1
                .Rows.Fixed = 0
                .Cols.Count = 2
                .Cols.Fixed = 0
                rngList1 = .GetCellRange(0, 0, 0, 1)
                rngList1.Style = List1.Styles(CreateFromIndex(21908))
                List1(0, 0) = SharedState.TitleText
                .Cols(0).TextAlign = TextAlignEnum.LeftCenter
                .Cols(1).TextAlign = TextAlignEnum.LeftCenter
                .Cols(0).Width = CInt(.ClientSize.Width * 0.5)
                .Cols(1).Width = CInt(.ClientSize.Width * 0.5)
                .BorderStyle = UiDefaults.DefaultBorderStyle
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .HighLight = HighLightEnum.Never
                .AllowMerging = AllowMergingEnum.Spill
                .ContextMenuStrip = ContextMenuStrip1
            End With

            ' Only direct TextBox children of each panel get the Numein KeyPress handler.
            ' TextBoxes nested inside other containers are not reached.
            For Each objCtl In TableLayoutPanel1.Controls
                If TypeOf objCtl Is TextBox Then
                    AddHandler objCtl.KeyPress, AddressOf Numein
                End If
            Next

            For Each objCtl In TableLayoutPanel2.Controls
                If TypeOf objCtl Is TextBox Then
                    AddHandler objCtl.KeyPress, AddressOf Numein
                End If
            Next

            ' Pressing Enter anywhere on the form clicks Button1.
            Me.AcceptButton = Button1
            ReleaseFormState(GetChartView(Me))

            With MenuStrip1
                ' Each font is rebuilt with its name, style and unit kept and only the size
                ' replaced by UiDefaults.Scale10. The unit is kept, so the size is read in that
                ' unit.
                .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
                .AutoSize = True
            End With

            ' Gives C1Sizer1 an 8-unit splitter.
            C1Sizer1.SplitterWidth = 8

            ' This pass resizes only Labels and TextBoxes. Other controls in the panels keep their
            ' current fonts.
            For Each objCtl In TableLayoutPanel1.Controls
                If TypeOf objCtl Is Label Then
                    With objCtl
                        .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
                    End With
                End If
                If TypeOf objCtl Is TextBox Then
                    With objCtl
                        .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
                    End With
                End If
            Next

            For Each objCtl In TableLayoutPanel2.Controls
                If TypeOf objCtl Is Label Then
                    With objCtl
                        .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
                    End With
                End If
                If TypeOf objCtl Is TextBox Then
                    With objCtl
                        .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
                    End With
                End If
            Next

            ' The grid fonts change after the column widths were set from ClientSize, so those
            ' widths do not account for the new font size.
            With List1
                .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With List2
                .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With List3
                .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With TabControl1
                .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Button1
                .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
        End Sub
    End Class
End Namespace
