Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow

Namespace PMT
Partial Public Class DISPOSTF
    Inherits Form

    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles Me.Load
        Dim idx As Integer
        Dim rng As CellRange

        ' The form's name goes into shared UiDefaults state before InvokeSupportHelper(Me) runs,
        ' so that call can read it.
        Geometry.UiDefaults.CurrentFormName = GetResourceByIndex(44590)
        InvokeSupportHelper(Me)

        If Geometry.UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If

        ' Fills slots 1 to 30 of the shared label table with a resource prefix and the index: for
        ' idx 7 the text is the prefix followed by "7". Column 1 of Sizes is reset to 0 for each
        ' of those slots.
        For idx = 1 To 30
            Geometry.UiDefaults.LabelTexts(idx) = GetResourceByIndex(5564) & Format(idx, "")
            Geometry.UiDefaults.Sizes(idx, 1) = 0
        Next

        ' With KeyPreview on, the form gets key events before the focused control does.
        Me.KeyPreview = True

        InteraktivCheckBox.Text = Localization.SharedState.InteractiveCaption
        InteraktivCheckBox.Checked = False

        ' These fields start with fixed values on every load, before any example is loaded.
        _nodeMargin = 40.0F
        _rowIndex = 600
        _currentPeriod = 2
        _editMode = 0

        ' Only cell contents are cleared, so the grids keep their layout and styles while
        ' LoadExample fills them again.
        ErgebGrid.Clear(ClearFlags.Content)
        _bestPeriod = 0
        GlsysGrid.Clear(ClearFlags.Content)
        _selectedIndex = 10

        LoadExample(1)

        With GlsysGrid
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .Cols(0).Width = 80
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            For idx = 1 To .Cols.Count - 1
                ' The space left after the 80-pixel first column is split evenly across the other
                ' columns, with 40 as the smallest total. With a client width of 480 and 5 columns
                ' each gets 400/4 = 100; with a width of 100 each gets 40/4 = 10. When the grid
                ' has only one column the loop does not run, so nothing is divided by zero.
                .Cols(idx).Width = CInt(Math.Max(40, .ClientSize.Width - 80) / (.Cols.Count - 1))
                .Cols(idx).TextAlign = TextAlignEnum.CenterCenter
                .Cols(idx).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            .AllowSorting = AllowSortingEnum.None
            .AllowEditing = True
            .HighLight = HighLightEnum.Never
            EndGridUpdate(GlsysGrid)
            ' Two named styles are added to the grid's style collection. _cellStyle keeps only the
            ' second one, so the yellow style can be reached later only by its name through
            ' .Styles.
            _cellStyle = .Styles.Add(GetResourceByIndex(42252))
            _cellStyle.BackColor = Color.Yellow
            _cellStyle = .Styles.Add(GetResourceByIndex(44614))
            _cellStyle.ForeColor = Color.OrangeRed
            _cellStyle.BackColor = Color.White
            .ContextMenuStrip = ContextMenuStrip1
        End With

        With ErgebGrid
            .Cols.Fixed = 0
            ' Two fixed header rows. With Spill merging, long text runs over into empty cells
            ' beside it.
            .Rows.Fixed = 2
            .Rows.Frozen = 0
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.LeftCenter
            For idx = 1 To .Cols.Count - 1
                .Cols(idx).TextAlign = TextAlignEnum.CenterCenter
                .Cols(idx).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.None
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            .AllowMerging = AllowMergingEnum.Spill
            .HighLight = HighLightEnum.Never
            .AllowSorting = AllowSortingEnum.None
            .ContextMenuStrip = ContextMenuStrip1
            ' Row 0 across every column gets its own style, with the accent background and blue
            ' text.
            rng = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            rng.StyleNew.ForeColor = Color.Blue
            EndGridUpdate(ErgebGrid)
        End With

        With List1Grid
            ' Unlike the other grids, this one has a fixed first column as well as a fixed header
            ' row, and it cannot be edited.
            .Cols.Fixed = 1
            .Rows.Fixed = 1
            .Rows.Frozen = 0
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.LeftCenter
            For idx = 1 To .Cols.Count - 1
                .Cols(idx).TextAlign = TextAlignEnum.CenterCenter
                .Cols(idx).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.None
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            .AllowEditing = False
            .AllowSorting = AllowSortingEnum.None
            .AllowMerging = AllowMergingEnum.Spill
            .HighLight = HighLightEnum.Never
            .ContextMenuStrip = ContextMenuStrip1
            rng = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            rng.StyleNew.ForeColor = Color.Blue
            EndGridUpdate(List1Grid)
        End With

        With List2Grid
            ' The grid is reduced to one cell as wide as the client area. That cell shows the same
            ' caption as the interactive checkbox.
            .Cols.Count = 1
            .Cols(0).Width = .ClientSize.Width
            .Rows.Count = 1
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            List2Grid(0, 0) = Localization.SharedState.InteractiveCaption
            .AllowEditing = False
            .AllowSorting = AllowSortingEnum.None
            .Styles.Normal.Border.Style = BorderStyleEnum.None
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.None
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            ' This sorting setting comes after the earlier AllowSorting line in this block, so it
            ' is the one that stays in effect.
            .AllowSorting = AllowSortingEnum.MultiColumn
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .HighLight = HighLightEnum.Never
            .ContextMenuStrip = ContextMenuStrip1
            rng = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            rng.StyleNew.ForeColor = Color.Blue
            EndGridUpdate(List2Grid)
        End With

        InvokeSupportAction(FlexChart1)
        C1Sizer1.Refresh()

        With AddFlow1
            ' Users cannot draw new nodes or links, but they can drag to scroll. Scrollbars appear
            ' only when the diagram is larger than the view.
            .CanDrawLink = False
            .CanDrawNode = False
            .AutoScroll = True
            .LinkModel.LineStyle = LineStyle.Line
            .NodeModel.FillColor = Color.AliceBlue
            .AutoSize = True
            .ScrollbarsDisplayMode = ScrollbarsDisplayMode.AsNeeded
            .CanDragScroll = True
        End With

        With Me.MainMenuStrip
            ' Each font is rebuilt with the same name, style and unit and only the size changed to
            ' Scale10. Font objects are immutable, so a new one is needed.
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        C1Sizer1.SplitterWidth = 8

        With TabControl1
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With TabControl2
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With GlsysGrid
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With List2Grid
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With ActionButton
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        With InteraktivCheckBox
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        ' Only labels and text boxes that sit directly inside TableLayoutPanel1 are resized.
        ' Controls nested deeper keep their font.
        For Each ctl As Control In TableLayoutPanel1.Controls
            If TypeOf ctl Is Label Then
                With ctl
                    .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf ctl Is TextBox Then
                With ctl
                    .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
        Next

        ' GlsysGrid and ErgebGrid each get their own handler for key presses in the cell editor.
        ' They are attached as the last step of setup.
        AddHandler GlsysGrid.KeyPressEdit, AddressOf NumeinFG
        AddHandler ErgebGrid.KeyPressEdit, AddressOf NumeinFGE

    End Sub

End Class
End Namespace
