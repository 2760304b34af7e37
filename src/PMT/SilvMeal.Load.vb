' Sets up the form when it loads. It resets the per-form layout state, puts starting numbers in
' three text boxes, and builds two non-editable header grids: a two-row, four-column summary grid
' and a one-cell detail grid, each with accent-colored header cells and the shared context menu.
' It then gives the menu, the panel's labels and text boxes, both grids and the add button one
' scaled font size, and styles that button flat with hover handlers. Finally it sizes the grid
' columns through ResizeGridColumns and routes each Panel1 text box's key presses to Numein.
Imports System.Windows.Forms
Namespace PMT
Partial Public Class SilvMeal
    Inherits System.Windows.Forms.Form

    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Selon As C1.Win.C1FlexGrid.CellRange
        Dim Selon2 As C1.Win.C1FlexGrid.CellRange

        ApplyFormHelperPrimary(Me)
        Geometry.UiDefaults.CurrentScreenName = ""

        If Geometry.UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If

        ' With KeyPreview on, the form receives key events before the focused control does, and
        ' Enter activates btnAddBack through AcceptButton.
        Me.KeyPreview = True
        Me.AcceptButton = btnAddBack
        ApplyFormHelperSecondary(FlexChart1)

        ' The cached row heights and column widths are zeroed in place, keeping their lengths, and
        ' _lastIndex starts at -1, which is below any zero-based index.
        Array.Clear(_rowHeights, 0, _rowHeights.Length)
        Array.Clear(_columnWidths, 0, _columnWidths.Length)
        _lastIndex = -1
        _currentPeriod = 0

        TextBox1.Enabled = True
        TextBox3.Enabled = True
        ' The starting values are stored as text, so CStr(2) puts "2" in the box.
        TextBox1.Text = CStr(2)
        TextBox3.Text = CStr(250)
        TextBox2.Text = CStr(100)

        _columnIndex = 0
        _clickCount = 0
        _zoomFactor = 0.0F

        With Tb1
            ' No row is fixed, so the header in row 0 is an ordinary row that gets its look from
            ' StyleNew below rather than from the fixed style.
            .Rows.Count = 2
            .Rows.Fixed = 0
            .Cols.Count = 4
            .Cols.Fixed = 0

            Tb1(0, 0) = Localization.SharedState.SummaryHeaderText

            ' The range covers row 0 from column 0 through Cols.Count - 1, which is column 3 with
            ' four columns.
            Selon = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            Selon.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            Selon.StyleNew.ForeColor = Color.Blue

            .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            ' The second row is blanked and then painted with the same accent color as the header,
            ' so the grid shows two colored bands.
            Tb1(1, 0) = ""
            Tb1(1, 1) = ""
            Tb1(1, 2) = ""
            Tb1(1, 3) = ""

            Selon = .GetCellRange(1, 0, 1, 3)
            Selon.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor

            .ScrollBars = ScrollBars.Vertical
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle

            With .Styles
                .EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
                .Fixed.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With

            .AllowEditing = False
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
            ' Spill merging lets the header text in cell (0,0) run across the empty cells beside
            ' it instead of being clipped to column 0.
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Spill
            .ContextMenuStrip = ContextMenuStrip1
        End With

        With tb2
            .Rows.Count = 1
            .Rows.Fixed = 0
            .Cols.Count = 1
            .Cols.Fixed = 0

            ' The single column is sized to the grid's client width at load time, so the header
            ' cell fills the grid.
            tb2.Cols(0).Width = tb2.ClientSize.Width

            Selon2 = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            Selon2.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            Selon2.StyleNew.ForeColor = Color.Blue

            tb2(0, 0) = Localization.SharedState.DetailHeaderText

            .ScrollBars = ScrollBars.Vertical
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle

            With .Styles
                .Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
                .EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
                .Fixed.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With

            .AllowEditing = False
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Spill
            .ContextMenuStrip = ContextMenuStrip1
        End With

        With MenuStrip1
            ' Only the size changes to Scale10; the font name, style and unit are kept from the
            ' current font.
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        C1Sizer1.SplitterWidth = 8

        ' The loop visits only the direct children of Panel1, and of those only labels and text
        ' boxes get the scaled font.
        For Each item As Control In Panel1.Controls

            If TypeOf item Is Label Then
                With item
                    .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If

            If TypeOf item Is TextBox Then
                With item
                    .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If

        Next

        With Tb1
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With tb2
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With btnAddBack
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        With btnAddBack
            ' UseVisualStyleBackColor must be False for the flat style's BackColor to show instead
            ' of the themed look.
            .UseVisualStyleBackColor = False
            .FlatStyle = FlatStyle.Flat
            .FlatAppearance.BorderSize = 1
            .FlatAppearance.BorderColor = Geometry.UiDefaults.ButtonBorderColor
            .BackColor = Geometry.UiDefaults.ButtonBackColor
            ' Because AutoSize is switched on afterward and a button's default size mode only
            ' grows, 120 by 30 acts as a minimum size.
            .Width = 120
            .Height = 30
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
            ' These hover handlers are added on every Load, and each call adds another
            ' subscription.
            AddHandler .MouseEnter, AddressOf pomall.Button_MouseEnter
            AddHandler .MouseLeave, AddressOf pomall.Button_MouseLeave
        End With

        ' ResizeGridColumns is called directly with Nothing for sender and args, so it runs after
        ' all the fonts and grid shapes above are set.
        ResizeGridColumns(Nothing, Nothing)

        For Each item As Control In Panel1.Controls
            If TypeOf item Is TextBox Then
                ' Only text boxes that are direct children of Panel1 get Numein, and it handles
                ' every key press typed into them.
                AddHandler item.KeyPress, AddressOf Numein
            End If
        Next

        Me.AcceptButton = btnAddBack
    End Sub
End Class
End Namespace
