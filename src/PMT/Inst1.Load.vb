' When the form loads, this handler builds its whole visual setup. It sets the window state, the
' chart style, the status strip, the menu and the splitter, and it rescales many fonts to the
' shared Scale10 size. It builds two C1FlexGrid grids: List2 is a single header cell, and FgProb
' is an editable two-column table. It clears the eleven running totals, then loads preset 1 into
' FgProb, sizes the columns and shows the sum. The key handlers for the text boxes and the grid
' editor are attached last, after all of this.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Class Inst1
        Inherits System.Windows.Forms.Form


        ''' <summary>
        ''' Handles MyBase.Load, so this runs when the form is first loaded, before it is shown.
        ''' </summary>
        Private Sub ConfigureControls(sender As Object, e As EventArgs) Handles MyBase.Load
            Dim ctl As Control

            ConfigureFormControls(Me)

            ' The caption goes into the shared UiDefaults.CurrentCaption, not into Me.Text.
            Geometry.UiDefaults.CurrentCaption = LookupResource(119508)

            If Geometry.UiDefaults.StartMaximized Then
                Me.WindowState = FormWindowState.Maximized
            End If

            FlexchartStil(GetFlexChart1(Me))

            ' With KeyPreview set, the form's own key events see each keystroke before the focused
            ' control does.
            Me.KeyPreview = True

            _finished = True

            SetTextBoxText(GetMLControl(Me), LookupResource(5348))

            ' Only slots 1 to 11 are reset, and slot 0 is left as it is, so both arrays need an
            ' upper bound of at least 11.
            For index As Integer = 1 To 11
                _columnSums(index) = 0
                _bufferValues(index) = 0
            Next

            With CType(GetStatusStrip1(Me), StatusStrip)
                .BackColor = Geometry.UiDefaults.LightBlueColor
                .ForeColor = Color.White
                ' A Font cannot be changed in place, so a new one is built with the same name,
                ' style and unit and only the size set to Scale10. The same pattern is repeated
                ' below.
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With

            SetToolStripItemText(GetStatusLabel(Me), Nothing)

            With CType(GetList2(Me), C1FlexGrid)
                ' No rows or columns are fixed, so the header is an ordinary row 0 that gets its
                ' look from StyleNew, not from the Fixed style.
                .Rows.Count = 1
                .Cols.Count = 1
                .Rows.Fixed = 0
                .Cols.Fixed = 0

                SetGridCell(GetList2(Me), 0, 0, Localization.SharedState.ListHeader)

                ' The range runs to Cols.Count - 1, so it covers the whole first row. At the
                ' moment that row is just one cell.
                Dim listHeader As CellRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                listHeader.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                listHeader.StyleNew.ForeColor = GetBlueColor()

                .Cols(0).TextAlign = TextAlignEnum.LeftCenter
                .Cols(0).TextAlignFixed = TextAlignEnum.LeftCenter
                ' A single column gets the full client width, for example 400 px / 1 = 400.
                .Cols(0).Width = CInt(.ClientSize.Width / .Cols.Count)

                .AllowSorting = AllowSortingEnum.None
                .HighLight = HighLightEnum.Never

                With .Styles
                    .Normal.Border.Style = BorderStyleEnum.None
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With

                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                .Styles.EmptyArea.BackColor = SystemColors.Window
                .AllowEditing = False
                .AllowSorting = AllowSortingEnum.None
                .ContextMenuStrip = CType(GetContextMenuStrip1(Me), ContextMenuStrip)
            End With

            SetPanelFlag(GetPanel1(Me), True)

            With CType(GetFgProb(Me), C1FlexGrid)
                .Cols.Count = 2
                ' Row 0 holds the two headers and rows 1 to 30 hold the data.
                .Rows.Count = 31
                .Rows.Fixed = 0
                .Cols.Fixed = 0

                SetGridCell(GetFgProb(Me), 0, 0, LookupResource(41060))
                SetGridCell(GetFgProb(Me), 0, 1, LookupResource(41066))

                ' Each column gets half the client width. For example, 400 gives 200. For 401,
                ' CInt rounds 200.5 to the even number, 200.
                .Cols(0).Width = CInt(.ClientSize.Width / 2)
                .Cols(1).Width = CInt(.ClientSize.Width / 2)

                .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                .Cols(1).TextAlign = TextAlignEnum.CenterCenter
                .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter

                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With

                .HighLight = HighLightEnum.Never
                .AllowMerging = AllowMergingEnum.Spill
                .AllowEditing = True
                .AllowSorting = AllowSortingEnum.None
                ' The cursor starts on the first data cell, just below the header.
                .Select(1, 0)
                .ContextMenuStrip = CType(GetContextMenuStrip1(Me), ContextMenuStrip)

                Dim probHeader As CellRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                probHeader.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                probHeader.StyleNew.ForeColor = GetBlueColor()
            End With

            Dim mainMenu As MenuStrip = CType(GetMenuStrip1(Me), MenuStrip)
            mainMenu.Font = New Font(mainMenu.Font.Name, CSng(Geometry.UiDefaults.Scale10), mainMenu.Font.Style, mainMenu.Font.Unit)
            SetMenuStripFlag(mainMenu, True)

            SetSplitterWidth(GetC1Sizer1(Me), 8)

            ' Only Label and TextBox children of TableLayoutPanel2 are rescaled. Other control
            ' types keep their font.
            For Each ctl In GetTableLayoutPanelControls(GetTableLayoutPanel2(Me))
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

            With CType(GetFgProb(Me), C1FlexGrid)
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With

            With CType(GetList2(Me), C1FlexGrid)
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With

            With CType(GetTabControl1(Me), TabControl)
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With

            With CType(GetFirstLabel(Me), Label)
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With

            With CType(GetSumTextBox(Me), TextBox)
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With

            Dim firstButton As Button = CType(GetButton1(Me), Button)
            firstButton.Font = New Font(firstButton.Font.Name, CSng(Geometry.UiDefaults.Scale10), firstButton.Font.Style, firstButton.Font.Unit)
            SetButtonFlag(firstButton, True)

            ' This must come after FgProb has its 31 rows and 2 columns. After it, the columns are
            ' autosized, with the handler called directly with Nothing arguments, and then the sum
            ' is written.
            FillPresetTable(1)

            AutoSizeGridColumns(Nothing, Nothing)

            Summeausgeben()

            ' The handlers are added only now, after all the setup above, so none of them is
            ' attached while the form is being built.
            For Each ctl In GetTableLayoutPanelControls(GetTableLayoutPanel2(Me))
                If TypeOf ctl Is TextBox Then
                    AddHandler ctl.KeyPress, AddressOf Numein
                End If
            Next

            ' KeyPressEdit is raised while a FgProb cell is being edited, so NumeinFG sees the
            ' keys typed into the grid's cell editor.
            AddHandler CType(GetFgProb(Me), C1FlexGrid).KeyPressEdit, AddressOf NumeinFG
        End Sub
    End Class
End Namespace
