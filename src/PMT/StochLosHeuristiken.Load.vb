' Sets up the form when it loads: window state, status strip and menus first, then example 1 is
' loaded before the three grids are laid out. FG1 gets 22 columns when ShowDetails is set and 8
' otherwise, FGProt gets 2, and FG3 gets 11. Fonts on the menu, tabs, button and panel controls
' are rescaled to one shared size. Keystroke handlers for the grid editors and panel text boxes
' are attached last, after the panel is docked.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Class StochLosHeuristiken
        Inherits System.Windows.Forms.Form

        Private Sub ConfigureLayout(sender As Object, e As EventArgs) Handles MyBase.Load
            Dim i As Integer
            Dim g As Control

            SetupFormControls(Me)
            Geometry.UiDefaults.FormTitle = ""
            ' The shared MaximizeWindows setting decides whether the form opens maximized;
            ' otherwise the designer's window state stays.
            If Geometry.UiDefaults.MaximizeWindows Then
                WindowState = FormWindowState.Maximized
            End If
            ' KeyPreview lets the form see key events before the focused control does.
            KeyPreview = True

            With StatusStrip1
                .BackColor = Geometry.UiDefaults.LightBlueColor
                .ForeColor = Color.White
                ' Font objects are immutable, so a new one is built that keeps the name, style and
                ' unit and takes only its size from Scale10.
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With
            ToolStripStatusLabel1.Text = Nothing

            GroffToolStripMenuItem.Visible = False
            TotalCostToolStripMenuItem.Visible = False
            UnitCostToolStripMenuItem.Visible = True
            LogToolStripMenuItem.Visible = False
            OptimizeToolStripMenuItem.Visible = False

            ' The example is loaded before FG1's column count is set below, so the grid's final
            ' shape comes from ShowDetails, not from the example.
            LoadExample(1)

            If ShowDetails Then
                FG1.Cols.Count = 22
                AutoSizeGridColumns(Nothing, Nothing)
            End If

            With FG1
                ' Without details FG1 is cut to 8 columns; with details the 22 set above are kept.
                If Not ShowDetails Then .Cols.Count = 8
                ' With no fixed rows or columns, every cell, column 0 included, is an ordinary
                ' editable cell.
                .Cols.Fixed = 0
                .Rows.Fixed = 0
                .Cols(0).TextAlign = TextAlignEnum.RightCenter
                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .HighLight = HighLightEnum.Never
                ' Spill lets long text run on into empty cells to its right.
                .AllowMerging = AllowMergingEnum.Spill
                .AllowSorting = AllowSortingEnum.None
                .AllowEditing = True
                .ContextMenuStrip = ContextMenuStrip1
                For i = 1 To .Cols.Count - 1
                    ' Column 0 is left out of the split, so the other columns share the client
                    ' width equally while column 0 keeps its own width. With 8 columns at 703 px,
                    ' 703 / 7 = 100.43 rounds to 100.
                    .Cols(i).Width = CInt(.ClientSize.Width / (.Cols.Count - 1))
                    .Cols(i).TextAlign = TextAlignEnum.RightCenter
                Next
            End With

            With FGProt
                .Cols.Fixed = 0
                .Rows.Fixed = 0
                .Cols.Count = 2
                ' FGProt is split 30/70 by client width; at 500 px that gives columns of 150 and
                ' 350.
                .Cols(0).Width = CInt(.ClientSize.Width * 0.3)
                .Cols(1).Width = CInt(.ClientSize.Width * 0.7)
                For i = 0 To .Cols.Count - 1
                    .Cols(i).TextAlign = TextAlignEnum.LeftCenter
                Next
                .HighLight = HighLightEnum.Never
                .ContextMenuStrip = ContextMenuStrip1
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
            End With

            With FG3
                .Cols.Count = 11
                .Cols.Fixed = 0
                .Rows.Fixed = 0
                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .HighLight = HighLightEnum.Never
                .AllowMerging = AllowMergingEnum.Spill
                .AllowSorting = AllowSortingEnum.None
                .AllowEditing = True
                .ContextMenuStrip = ContextMenuStrip1
                For i = 0 To .Cols.Count - 1
                    ' All 11 FG3 columns share the width equally; at 550 px each column is 50.
                    ' CInt rounds to the nearest whole number.
                    .Cols(i).Width = CInt(.ClientSize.Width / .Cols.Count)
                    .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(i).TextAlignFixed = TextAlignEnum.CenterBottom
                Next
            End With

            ' Anchored only on the right, CVBox keeps its distance from the right edge when the
            ' form is resized.
            CVBox.Anchor = AnchorStyles.Right

            ' Silver-Meal starts as the only checked choice; Unit Cost is visible but unchecked.
            SilverMealToolStripMenuItem.Checked = True
            TotalCostToolStripMenuItem.Checked = False
            UnitCostToolStripMenuItem.Checked = False

            With MenuStrip1
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                .AutoSize = True
            End With

            C1Sizer1.SplitterWidth = 8

            With TabControl1
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With

            ' Only labels and text boxes in the panel get the scaled font; other control types
            ' keep theirs.
            For Each g In TableLayoutPanel1.Controls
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

            With TabControl1
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With

            With Button1
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                .AutoSize = True
            End With

            ' It is called directly with Nothing for sender and e, after the width splits above,
            ' so its sizing is applied last; with ShowDetails it also runs once earlier.
            AutoSizeGridColumns(Nothing, Nothing)

            ' FG3 and FG1 each get their own handler for keystrokes typed while a cell editor is
            ' open.
            AddHandler FG3.KeyPressEdit, AddressOf NumeinFG
            AddHandler FG1.KeyPressEdit, AddressOf NumeinFG1

            ' Numein is attached to every text box in the panel; labels get no key handler.
            For Each g In TableLayoutPanel1.Controls
                If TypeOf g Is TextBox Then
                    AddHandler g.KeyPress, AddressOf Numein
                End If
            Next

            ' Docked to the top, the panel spans its container's width at the top edge.
            TableLayoutPanel1.Dock = DockStyle.Top
        End Sub

    End Class
End Namespace
