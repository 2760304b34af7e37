' Sets up the multiple-regression window at run time: it shapes two result grids, loads the first
' example, scales fonts on the menu, tabs and input controls, and attaches keystroke filters.
' BuildLayout does all of this in one pass, and the order matters. The grids are configured before
' LoadExample fills them, and the text boxes are hooked to Numein only after the optional extra
' tab has been built. When UiDefaults.UseCache is set, an additional tab page is created in code,
' holding a sample-size box, an intercept check box and a button that writes to Ergeb through
' FillResultsGrid.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Class MultRegression
        Inherits System.Windows.Forms.Form

        Private Sub BuildLayout(sender As Object, e As EventArgs)
            Dim colIndex As Integer
            Dim ctl As Control
            Dim headerRange As CellRange
            Dim sampleSizeLabel As Label

            ' Every later assignment in this method runs after this call, so for any property both
            ' touch, the values set below are the ones that remain.
            ConfigureFormControls(Me)
            Geometry.UiDefaults.StartupText = GetResourceObject(2314)
            If Geometry.UiDefaults.StartMaximized Then
                Me.WindowState = FormWindowState.Maximized
            End If
            ' With KeyPreview on, the form sees key events before the focused control does.
            Me.KeyPreview = True
            FlexchartStil(FlexChart1)
            FlexChart1.Legend.Position = CType(3, C1.Chart.Position)
            SetCheckOnClick(ResiduenToolStripMenuItem, True)

            ' Ergeb is the editable result grid. It has six columns and no fixed rows or columns,
            ' so every cell, including row 0, is an ordinary cell.
            With Ergeb
                .Cols.Count = 6
                .Cols.Fixed = 0
                .Rows.Fixed = 0
                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                .Cols(0).Width = 160
                .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                For colIndex = 1 To 5
                    ' The five data columns share whatever width is left after the 160-pixel first
                    ' column, measured once at this moment. For a client width of 960, each gets
                    ' (960-160)/5 = 160. For 802, each gets 128.4, which becomes 128. Nothing here
                    ' recomputes the widths if the grid is resized later.
                    .Cols(colIndex).Width = CInt((.ClientSize.Width - 160) / 5)
                    .Cols(colIndex).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(colIndex).TextAlignFixed = TextAlignEnum.CenterCenter
                Next
                .HighLight = HighLightEnum.Never
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                ' Editing is enabled, and the keystrokes typed during an edit are passed to
                ' NumeinFG, which is attached further down.
                .AllowEditing = True
                .AutoClipboard = True
                .AllowSorting = AllowSortingEnum.None
                .ContextMenuStrip = ContextMenuStrip1
                ' Spill merging lets long text flow into empty cells to its right instead of being
                ' cut off.
                .AllowMerging = AllowMergingEnum.Spill
                .AllowDragging = AllowDraggingEnum.Columns
            End With
            Ergeb.Invalidate()

            ' List2 repeats Ergeb's layout but cannot be edited, copied to the clipboard or have
            ' its columns dragged.
            With List2
                .Cols.Count = 6
                .Cols.Fixed = 0
                .Rows.Fixed = 0
                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                .Cols(0).Width = 160
                .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                For colIndex = 1 To 5
                    .Cols(colIndex).Width = CInt((.ClientSize.Width - 160) / 5)
                    .Cols(colIndex).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(colIndex).TextAlignFixed = TextAlignEnum.CenterCenter
                Next
                .HighLight = HighLightEnum.Never
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .AllowEditing = False
                .AutoClipboard = False
                .AllowSorting = AllowSortingEnum.None
                .ContextMenuStrip = ContextMenuStrip1
                .AllowMerging = AllowMergingEnum.Spill
                .AllowDragging = AllowDraggingEnum.None
                ' Because Rows.Fixed is 0, row 0 is not a real header. This range, spanning every
                ' column of row 0, gets its own new style so that it looks like one.
                headerRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                headerRange.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                headerRange.StyleNew.ForeColor = Color.Blue
            End With

            ' This call comes after both grids are configured, so whatever it places in them uses
            ' the widths and styles set above.
            LoadExample(1)
            Button1.Focus()
            IsSplitMode = False
            PrognosewerteToolStripMenuItem.Checked = True
            PrognosefehlerToolStripMenuItem.Checked = False
            SetComboBoxSorted(ComboBox1, False)

            ' The extra tab page and its controls exist only when this flag is set. Later code
            ' that touches _scratchTablePanel has to check the same flag.
            If Geometry.UiDefaults.UseCache Then
                _hiddenTabPage = New TabPage(CStr(GetResourceObject(199460)))
                _scratchTablePanel = New TableLayoutPanel()
                _includeIntercept = New CheckBox()
                _sampleSizeBox = New TextBox()
                _scratchButton = New Button()
                sampleSizeLabel = New Label()
                TabControl1.TabPages.Add(_hiddenTabPage)
                _hiddenTabPage.Controls.Add(_scratchTablePanel)
                With _scratchTablePanel
                    .Size = New Size(484, 80)
                    .TabIndex = 0
                    .RowCount = 2
                    .ColumnCount = 2
                    .Anchor = AnchorStyles.Left
                    ' The two percentages add up to 100, splitting the panel width roughly one
                    ' third to two thirds between the label column and the input column.
                    .ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.8843!))
                    .ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 66.1157!))
                    .RowStyles.Add(New RowStyle(SizeType.Absolute, 30.0!))
                    .RowStyles.Add(New RowStyle(SizeType.Absolute, 30.0!))
                    ' Positions are (column, row): label and sample-size box in row 0, check box
                    ' and button in row 1.
                    .Controls.Add(sampleSizeLabel, 0, 0)
                    .Controls.Add(_sampleSizeBox, 1, 0)
                    .Controls.Add(_includeIntercept, 0, 1)
                    .Controls.Add(_scratchButton, 1, 1)
                End With
                sampleSizeLabel.Anchor = AnchorStyles.Left
                sampleSizeLabel.AutoSize = True
                sampleSizeLabel.Name = CStr(GetResourceObject(50434))
                sampleSizeLabel.Size = New Size(118, 30)
                sampleSizeLabel.TabIndex = 1
                sampleSizeLabel.Text = CStr(GetResourceObject(199490))
                With _scratchButton
                    ' Inside a TableLayoutPanel the cell position decides where a child is drawn,
                    ' so this Location has no visible effect.
                    .Location = New Point(167, 30)
                    .Name = CStr(GetResourceObject(199540))
                    .Size = New Size(112, 30)
                    .TabIndex = 6
                    .Text = CStr(GetResourceObject(199558))
                    .UseVisualStyleBackColor = True
                End With
                ' The scratch button fills the results grid directly. It does not go through
                ' LoadExample.
                AddHandler _scratchButton.Click, AddressOf FillResultsGrid
                _sampleSizeBox.Anchor = AnchorStyles.Left
                _sampleSizeBox.Name = CStr(GetResourceObject(199594))
                _sampleSizeBox.Size = New Size(44, 20)
                _sampleSizeBox.TabIndex = 3
                _sampleSizeBox.Text = CStr(GetResourceObject(42286))
                _includeIntercept.AutoSize = True
                _includeIntercept.Location = New Point(3, 30)
                _includeIntercept.Name = CStr(GetResourceObject(199632))
                _includeIntercept.Size = New Size(132, 17)
                _includeIntercept.TabIndex = 4
                _includeIntercept.Text = CStr(GetResourceObject(199658))
                _includeIntercept.UseVisualStyleBackColor = True
                With _includeIntercept
                    .Checked = False
                    ' This is the second Text assignment on the check box, so it is the text that
                    ' ends up displayed.
                    .Text = CStr(GetResourceObject(199704))
                End With
            End If

            ResiduenToolStripMenuItem.Checked = False
            _scratchFlag1 = False

            With MenuStrip1
                ' A Font cannot be changed once created, so a new one is built with the same name,
                ' style and unit and only the size replaced by Scale10.
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                .AutoSize = True
            End With
            With TabControl1
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            TabPage1.Text = Localization.SharedState.TabPage1Text
            TabPage3.Text = Localization.SharedState.TabPage3Text
            TabPage2.Text = Localization.SharedState.TabPage2Text

            ' Only Label and TextBox children of TableLayoutPanel1 are rescaled. Any other control
            ' type in the panel keeps its current font.
            For Each ctl In TableLayoutPanel1.Controls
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

            With Ergeb
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With List2
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With ComboBox1
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Button1
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                .AutoSize = True
            End With
            ' In a TableLayoutPanel cell, anchoring only to the left keeps the auto-sized label
            ' vertically centred in its row.
            With LblAnzahlBeobachtungen
                .Anchor = AnchorStyles.Left
                .AutoSize = True
                .Text = Localization.SharedState.CountLabelText
            End With
            With Label2
                .Anchor = AnchorStyles.Left
                .AutoSize = True
                .Text = Localization.SharedState.Label2Text
            End With

            ' Edits in Ergeb go through NumeinFG, while the text boxes in TableLayoutPanel1 go
            ' through Numein. The grid and the text boxes each have their own key filter.
            AddHandler Ergeb.KeyPressEdit, AddressOf NumeinFG
            For Each ctl In TableLayoutPanel1.Controls
                If TypeOf ctl Is TextBox Then
                    AddHandler ctl.KeyPress, AddressOf Numein
                End If
            Next
            ' This repeats the Numein hookup for the sample-size box on the extra tab. It is
            ' guarded by UseCache because _scratchTablePanel is only created in the earlier
            ' UseCache branch.
            If Geometry.UiDefaults.UseCache Then
                For Each ctl In _scratchTablePanel.Controls
                    If TypeOf ctl Is TextBox Then
                        AddHandler ctl.KeyPress, AddressOf Numein
                    End If
                Next
            End If
        End Sub

    End Class
End Namespace
