' Sets up the calculation form when it loads: it fills start values into the input boxes, creates
' named colour styles on the input, protocol and output grids, loads example data and shapes the
' system grid from it. It then lays out the remaining grids, the flow diagram and the fonts, and
' wires numeric key filtering. The order matters in places: the start values and data arrays must
' exist before the system grid is sized from _maxIndex, and the sizer is refreshed before grid
' column widths are taken from ClientSize.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class flabgl
        Inherits Form

        Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

            Dim idx As Integer
            Dim g As Control
            Dim n As CellRange
            Dim s As CellRange
            Dim v As CellRange

            ' The current view is set before ApplyDefaultLayout runs, so the layout step sees it
            ' already assigned.
            Geometry.UiDefaults.CurrentView = GetLookupItem(59424)
            ApplyDefaultLayout(Me)

            If Geometry.UiDefaults.StartMaximized Then
                Me.WindowState = FormWindowState.Maximized
            End If

            ' Only slots 1 to 30 are filled; slot 0 is left as it was. Each label text is the
            ' looked-up text followed by its index, so index 7 gives that text with "7" appended,
            ' and the first size entry of each slot is reset to 0.
            For idx = 1 To 30
                Geometry.UiDefaults.LabelTexts(idx) = GetLookupItem(54442) & Format(idx)
                Geometry.UiDefaults.Sizes(idx, 1) = 0
            Next

            ' KeyPreview lets the form see key events before the focused control does, and
            ' AcceptButton makes Enter press the primary button.
            Me.KeyPreview = True
            Me.AcceptButton = GetPrimaryButton(Me)
            NodeSize = 30.0F
            MIPanschalten()

            'Startwerte
            GetNpBox(Me).Text = CStr(8)
            ' _maxIndex is set separately from the number box above, so the two only agree if both
            ' are changed together.
            _maxIndex = 8
            ShowValues = -1
            GetCycleTimeBox(Me).Text = GetLookupItem(42286)
            GetTimeBox(Me).Text = GetLookupItem(59444)
            ' Val reads the leading number of the text and yields 0 for text that does not start
            ' with one.
            _threshold2 = Val(GetCycleTimeBox(Me).Text)
            ' The quantity is time divided by cycle time: a time of 480 and a cycle time of 60
            ' would show 8 in the quantity box.
            GetQuantityBox(Me).Text = Format(Val(GetTimeBox(Me).Text) / Val(GetCycleTimeBox(Me).Text))
            ' Both margins are read back from the boxes, so they hold the formatted values shown
            ' to the user rather than the raw quotient.
            TopMargin = Val(GetQuantityBox(Me).Text)
            BottomMargin = Val(GetTimeBox(Me).Text)
            _selectedIndex = 0
            ThresholdIndex = 0

            'Styles Eingabe
            _highlightStyle = GetInputGrid(Me).Styles.Add(GetLookupItem(21862))
            _highlightStyle.ForeColor = Color.Red
            _highlightStyle = GetInputGrid(Me).Styles.Add(GetLookupItem(21884))
            _highlightStyle.ForeColor = Color.Blue
            _highlightStyle = GetInputGrid(Me).Styles.Add(GetLookupItem(59358))
            _highlightStyle.ForeColor = SystemColors.InfoText
            _highlightStyle = GetInputGrid(Me).Styles.Add(GetLookupItem(21908))
            _highlightStyle.ForeColor = Color.Blue
            _highlightStyle.BackColor = Helpers.FlexGridHelpers.AccentColor

            'Styles Protokoll
            _highlightStyle = GetProtocolGrid(Me).Styles.Add(GetLookupItem(21862))
            _highlightStyle.ForeColor = Color.Red
            _highlightStyle = GetProtocolGrid(Me).Styles.Add(GetLookupItem(21884))
            _highlightStyle.ForeColor = Color.Blue
            _highlightStyle = GetProtocolGrid(Me).Styles.Add(GetLookupItem(59358))
            _highlightStyle.ForeColor = SystemColors.InfoText
            _highlightStyle = GetProtocolGrid(Me).Styles.Add(GetLookupItem(21908))
            _highlightStyle.ForeColor = Color.Blue
            _highlightStyle.BackColor = Helpers.FlexGridHelpers.AccentColor
            _highlightStyle = GetProtocolGrid(Me).Styles.Add(GetLookupItem(59454))

            'Styles Ausgabe
            _highlightStyle = GetOutputGrid(Me).Styles.Add(GetLookupItem(21862))
            _highlightStyle.ForeColor = Color.Red
            _highlightStyle = GetOutputGrid(Me).Styles.Add(GetLookupItem(21884))
            _highlightStyle.ForeColor = Color.Blue
            _highlightStyle = GetOutputGrid(Me).Styles.Add(GetLookupItem(59358))
            _highlightStyle.ForeColor = SystemColors.InfoText
            _highlightStyle = GetOutputGrid(Me).Styles.Add(GetLookupItem(21908))
            _highlightStyle.ForeColor = Color.Blue
            _highlightStyle.BackColor = Helpers.FlexGridHelpers.AccentColor

            ' The data arrays are cleared first, then the example is loaded and taken over into
            ' the working data.
            ResetDataArrays()
            beispiel(1)
            DatenUebernahme()

            With DirectCast(GetGlobalSystemGrid(Me), C1FlexGrid)
                .Cols(1).Width = 40
                .Cols(2).Width = 40
                .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                .Cols(1).TextAlign = TextAlignEnum.LeftCenter
                .Cols(2).TextAlign = TextAlignEnum.LeftCenter
                GetGlobalSystemGrid(Me)(0, 2) = Localization.SharedState.SystemTitlePrefix & GetLookupItem(44644)
                ' The grid is sized from _maxIndex as it stands after the data calls above; with 8
                ' it gets 9 rows and 10 columns.
                .Rows.Count = _maxIndex + 1
                .Cols.Count = _maxIndex + 2
                ' Columns 1 and 2 were widened above, so this loop covers the rest from 3 to the
                ' last column, while column 0 keeps its width.
                For idx = 3 To GetGlobalSystemGrid(Me).Cols.Count - 1
                    .Cols(idx).Width = 40
                    .Cols(idx).TextAlign = TextAlignEnum.LeftCenter
                Next
                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
                .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
                .Styles.EmptyArea.BackColor = SystemColors.Window
                .Styles.Editor.BackColor = Color.GreenYellow
                .HighLight = HighLightEnum.Never
                .AllowMerging = AllowMergingEnum.Spill
                ' With no fixed rows or columns, every header here is an ordinary cell that is
                ' styled and filled by hand.
                .Cols.Fixed = 0
                .Rows.Fixed = 0
            End With

            'Farbtabelle
            _rowColors(1) = Color.LightPink
            _rowColors(2) = Color.DeepSkyBlue
            _rowColors(3) = Color.SandyBrown
            _rowColors(4) = Color.Red
            _rowColors(5) = Color.LightYellow
            _rowColors(6) = Color.Silver
            _rowColors(7) = Color.Magenta
            _rowColors(8) = Color.Purple
            _rowColors(9) = Color.RoyalBlue
            _rowColors(10) = Color.Khaki
            _rowColors(11) = Color.DodgerBlue
            _rowColors(12) = Color.LavenderBlush
            _rowColors(13) = Color.MediumBlue
            _rowColors(14) = Color.MintCream
            _rowColors(15) = Color.SandyBrown
            _rowColors(16) = Color.SpringGreen
            _rowColors(17) = Color.Snow
            _rowColors(18) = Color.RosyBrown
            _rowColors(19) = Color.Plum
            _rowColors(20) = Color.LightPink

            ' The sizer is refreshed before the grids below take their column widths from
            ' ClientSize, so those widths follow the layout after the refresh.
            GetC1Sizer(Me).Refresh()

            With DirectCast(GetInputGrid(Me), C1FlexGrid)
                .Rows.Count = 2
                .Rows.Fixed = 0
                .Cols.Count = 3
                .Cols.Fixed = 0
                ' The range spans both rows and all three columns, so the whole input grid gets
                ' the accent style.
                n = GetInputGrid(Me).GetCellRange(0, 0, 1, 2)
                n.Style = GetInputGrid(Me).Styles(GetLookupItem(21908))
                ' With Spill merging the title in the first cell can run over into empty
                ' neighbouring cells.
                GetInputGrid(Me)(0, 0) = Localization.SharedState.InputTitle
                .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                .Cols(1).TextAlign = TextAlignEnum.CenterCenter
                .Cols(2).TextAlign = TextAlignEnum.CenterCenter
                ' Each column takes a third of the client width, for example 100 pixels each on a
                ' 300 pixel wide grid; rounding can leave a pixel or so over.
                .Cols(0).Width = CInt(.ClientSize.Width / 3)
                .Cols(1).Width = CInt(.ClientSize.Width / 3)
                .Cols(2).Width = CInt(.ClientSize.Width / 3)
                GetInputGrid(Me)(1, 2) = Localization.SharedState.InputCaption3
                GetInputGrid(Me)(1, 1) = Localization.SharedState.InputCaption2
                GetInputGrid(Me)(1, 0) = Localization.SharedState.InputCaption1
                .AllowMerging = AllowMergingEnum.Spill
                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
                .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
                .Styles.EmptyArea.BackColor = SystemColors.Window
                .Styles.Editor.BackColor = Color.GreenYellow
                .HighLight = HighLightEnum.Never
                .AllowMerging = AllowMergingEnum.Spill
                .AllowSorting = AllowSortingEnum.SingleColumn
                .ContextMenuStrip = GetGridContextMenu(Me)
            End With

            ' The output grid starts as a single cell holding the result title across the full
            ' width.
            With DirectCast(GetOutputGrid(Me), C1FlexGrid)
                .Rows.Count = 1
                .Rows.Fixed = 0
                .Cols.Count = 1
                .Cols.Fixed = 0
                s = GetOutputGrid(Me).GetCellRange(0, 0, 0, 0)
                s.Style = GetOutputGrid(Me).Styles(GetLookupItem(21908))
                GetOutputGrid(Me)(0, 0) = Localization.SharedState.ResultTitle
                .Cols(0).Width = .ClientSize.Width
                .Cols(0).TextAlign = TextAlignEnum.LeftCenter
                .AllowMerging = AllowMergingEnum.Spill
                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
                .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
                .Styles.EmptyArea.BackColor = SystemColors.Window
                .Styles.Editor.BackColor = Color.GreenYellow
                .HighLight = HighLightEnum.Never
                .AllowMerging = AllowMergingEnum.Spill
                .ContextMenuStrip = GetGridContextMenu(Me)
            End With

            With DirectCast(GetProtocolGrid(Me), C1FlexGrid)
                .Rows.Count = 1
                .Rows.Fixed = 0
                .Cols.Count = 3
                .Cols.Fixed = 0
                ' The range is taken while the grid has three columns, so the whole first row gets
                ' the accent style.
                v = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                v.Style = GetProtocolGrid(Me).Styles(GetLookupItem(21908))
                GetProtocolGrid(Me)(0, 0) = Localization.SharedState.ResultTitle
                .Cols(0).Width = .ClientSize.Width
                .Cols(0).TextAlign = TextAlignEnum.LeftCenter
                .AllowMerging = AllowMergingEnum.Spill
                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
                .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
                .Styles.EmptyArea.BackColor = SystemColors.Window
                .Styles.Editor.BackColor = Color.GreenYellow
                .HighLight = HighLightEnum.Never
                .AllowMerging = AllowMergingEnum.Spill
                .ContextMenuStrip = GetGridContextMenu(Me)
                ' These alignments come after the earlier left alignment of column 0, so column 0
                ' ends up centred.
                .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                .Cols(1).TextAlign = TextAlignEnum.CenterCenter
                .Cols(2).TextAlign = TextAlignEnum.CenterCenter
            End With

            GetTabControl(Me)
            ApplyFlowDefaults(GetFlexChart(Me))

            ' Drawing links and nodes by hand is switched off, so the diagram is only built by
            ' code while the user can still drag to scroll.
            With GetAddFlow(Me)
                .CanDrawLink = False
                .CanDrawNode = False
                .LinkModel.LineStyle = Lassalle.Flow.LineStyle.Polyline
                .NodeModel.FillColor = Color.White
                .CanDragScroll = True
                .AutoSize = True
                .AutoScroll = True
                .ScrollbarsDisplayMode = CType(0, Lassalle.Flow.ScrollbarsDisplayMode)
            End With

            'Schriftgrößen
            With DirectCast(GetMenuStrip(Me), MenuStrip)
                ' A Font cannot be resized in place, so each control gets a new Font with the same
                ' name, style and unit and the scaled size.
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                .AutoSize = True
            End With

            GetC1Sizer(Me).SplitterWidth = 8

            With DirectCast(GetTabControl(Me), TabControl)
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With

            With DirectCast(GetGlobalSystemGrid(Me), C1FlexGrid)
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With

            With DirectCast(GetInputGrid(Me), C1FlexGrid)
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With

            With DirectCast(GetProtocolGrid(Me), C1FlexGrid)
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With

            With DirectCast(GetOutputGrid(Me), C1FlexGrid)
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With

            With DirectCast(GetPrimaryButton(Me), Button)
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                .AutoSize = True
            End With

            ' Focusing and selecting the cycle time lets the user type over the start value at
            ' once.
            GetCycleTimeBox(Me).Focus()
            GetCycleTimeBox(Me).SelectAll()

            ' The layout routine is called directly with no sender or event data, once all grids
            ' are configured.
            BuildGridLayout(Nothing, Nothing)
            bild3()

            'Standardfont der Labels und TextBoxen ändern
            For Each g In GetTableLayoutPanel(Me).Controls
                If TypeOf g Is Label Then
                    With g
                        .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                    End With
                End If
                If TypeOf g Is TextBox Then
                    With g
                        .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                    End With
                End If
            Next

            'nur Zahleneingabe
            For Each g In GetTableLayoutPanel(Me).Controls
                If TypeOf g Is TextBox Then
                    ' Every text box in the panel gets the same key filter, so any text box added
                    ' to the panel later is filtered as well.
                    AddHandler g.KeyPress, AddressOf Numein
                End If
            Next

            ' The system grid gets its own filter on KeyPressEdit, which covers typing into its
            ' cell editor rather than the grid itself.
            AddHandler DirectCast(GetGlobalSystemGrid(Me), C1FlexGrid).KeyPressEdit, AddressOf NumeinFG

            ' The compute menu item is hidden and the Positionswert item starts checked.
            GetBerechnenMenuItem(Me).Visible = False
            GetPositionswertMenuItem(Me).Checked = True

        End Sub

    End Class
End Namespace
