' Prepares the main form when it first loads: it resets shared UI tables and the route state, runs
' beispiel(1), then labels and styles the glsys, list1 and list2 grids, the AddFlow1 diagram, the
' menu and Button1. The order matters: beispiel(1) runs before _rowCount is read for NPbox and the
' glsys row labels, and Gridauf(_rowCount) runs after those labels are written. The grid styles
' are applied only after that. The key-press handler for grid editing is attached last, once all
' setup is done.
Imports C1.Win.C1FlexGrid
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Management
Imports Geometry
Imports Helpers
Imports Localization


Namespace PMT
Partial Public Class MainForm5
    Inherits Form

    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles Me.Load
        Dim i, j As Integer

        UiDefaults.TitleText = ConvertIndexToValue(32934)
        ConfigureForm(Me)
        Me.KeyPreview = True

        If UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If

        ' Both tables are filled from index 1 to 30, so any row or column 0 is not touched here.
        For i = 1 To 30
            For j = 1 To 30
                UiDefaults.Slots(i, j) = 0.0F
            Next
        Next

        For i = 1 To 30
            ' An empty format string gives the plain number text, so slot 7 is labelled "7".
            UiDefaults.LabelTexts(i) = Format(i, "")
            UiDefaults.Sizes(i, 1) = 0
        Next

        InitializeHelper()

        ' Palette entries 1 to 40 are assigned; entry 0 is not set here.
        FlexGridHelpers.Palette(1) = Color.Red
        FlexGridHelpers.Palette(2) = Color.Magenta
        FlexGridHelpers.Palette(3) = Color.Green
        FlexGridHelpers.Palette(4) = Color.Brown
        FlexGridHelpers.Palette(5) = Color.DarkMagenta
        FlexGridHelpers.Palette(6) = Color.Chartreuse
        FlexGridHelpers.Palette(7) = Color.Coral
        FlexGridHelpers.Palette(8) = Color.DarkGoldenrod
        FlexGridHelpers.Palette(9) = Color.DarkOrange
        FlexGridHelpers.Palette(10) = Color.DarkSeaGreen
        FlexGridHelpers.Palette(11) = Color.Purple
        FlexGridHelpers.Palette(12) = Color.DarkTurquoise
        FlexGridHelpers.Palette(13) = Color.Fuchsia
        FlexGridHelpers.Palette(14) = Color.BlueViolet
        FlexGridHelpers.Palette(15) = Color.Goldenrod
        FlexGridHelpers.Palette(16) = Color.HotPink
        FlexGridHelpers.Palette(17) = Color.IndianRed
        FlexGridHelpers.Palette(18) = Color.Indigo
        FlexGridHelpers.Palette(19) = Color.LightCoral
        FlexGridHelpers.Palette(20) = Color.LightGreen
        FlexGridHelpers.Palette(21) = Color.Crimson
        FlexGridHelpers.Palette(22) = Color.Cyan
        FlexGridHelpers.Palette(23) = Color.CornflowerBlue
        FlexGridHelpers.Palette(24) = Color.Lime
        FlexGridHelpers.Palette(25) = Color.Plum
        FlexGridHelpers.Palette(26) = Color.Orange
        FlexGridHelpers.Palette(27) = Color.DodgerBlue
        FlexGridHelpers.Palette(28) = Color.DarkGray
        FlexGridHelpers.Palette(29) = Color.DarkOrange
        FlexGridHelpers.Palette(30) = Color.Orchid
        FlexGridHelpers.Palette(31) = Color.DarkSalmon
        FlexGridHelpers.Palette(32) = Color.BlueViolet
        FlexGridHelpers.Palette(33) = Color.BurlyWood
        FlexGridHelpers.Palette(34) = Color.Aquamarine
        FlexGridHelpers.Palette(35) = Color.Goldenrod
        FlexGridHelpers.Palette(36) = Color.Gray
        FlexGridHelpers.Palette(37) = Color.HotPink
        FlexGridHelpers.Palette(38) = Color.Khaki
        FlexGridHelpers.Palette(39) = Color.LightCoral
        FlexGridHelpers.Palette(40) = Color.DarkOrange

        Beispiel3ToolStripMenuItem.Visible = False

        ' The route state is cleared before beispiel(1) runs, so that call starts from empty
        ' buffers with _customerCount at -1 rather than 0.
        _currentNode = 0
        _customerCount = -1
        Array.Clear(_bufferSecondary, 0, _bufferSecondary.Length)
        Array.Clear(_bufferPrimary, 0, _bufferSecondary.Length)
        Array.Clear(_currentRoute, 0, _currentRoute.Length)
        _isPrinted = False

        beispiel(1)

        ' This reads _rowCount after beispiel(1) has run, so the box shows the count as it stands
        ' at that point.
        NPbox.Text = CStr(_rowCount)
        _fleetSize = -1

        With Me.glsys
            For i = 0 To .Cols.Count - 1
                ' Each column gets an equal share of the client width, rounded by CInt; for
                ' example, 500 pixels across 3 columns gives 166.67, which becomes 167.
                .Cols(i).Width = CInt(.ClientSize.Width / .Cols.Count)
            Next
        End With

        Me.glsys(0, 0) = ConvertIndexToValue(32960)
        Me.glsys(0, 1) = ConvertIndexToValue(32976)

        Try
            ' Any exception in this loop, for example a _rowCount larger than the rows the grid
            ' has, ends the labelling without a message.
            For i = 1 To _rowCount
                Me.glsys(i, 0) = ConvertIndexToValue(32988) & Format(i, ConvertIndexToValue(2254))
            Next
        Catch ex As Exception
        End Try

        Button1.Text = ConvertIndexToValue(5418) & SharedState.ButtonCaption

        Gridauf(_rowCount)

        ' Setting the fixed counts to zero after Gridauf makes row 0 and column 0 ordinary cells,
        ' so the header texts written above take the normal styles set below.
        glsys.Rows.Fixed = 0
        glsys.Cols.Fixed = 0
        glsys.ScrollBars = System.Windows.Forms.ScrollBars.Both
        glsys.Styles.EmptyArea.Border.Style = BorderStyleEnum.None
        glsys.Styles.Fixed.Border.Style = BorderStyleEnum.Flat
        glsys.Styles.EmptyArea.BackColor = SystemColors.Window
        glsys.Styles.Editor.BackColor = Color.GreenYellow
        glsys.BorderStyle = UiDefaults.DefaultBorderStyle
        glsys.AllowSorting = AllowSortingEnum.SingleColumn
        glsys.HighLight = HighLightEnum.Never
        glsys.EndUpdate()
        glsys.ContextMenuStrip = ContextMenuStrip1

        With Me.list1
            .Rows.Count = 1
            .Rows.Fixed = 0
            .Cols.Count = 3
            ' The column count is set to 3 first, so this header range covers columns 0 to 2 of
            ' row 0.
            Dim header As CellRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            header.StyleNew.ForeColor = Color.Blue
            header.StyleNew.BackColor = FlexGridHelpers.AccentColor
            .Styles.Normal.Border.Style = BorderStyleEnum.None
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow
            .BorderStyle = UiDefaults.DefaultBorderStyle
            .Styles.Fixed.BackColor = SystemColors.Window
            .Styles.Fixed.Border.Style = BorderStyleEnum.None
            .AllowSorting = AllowSortingEnum.SingleColumn
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Spill
            .EndUpdate()
            .ContextMenuStrip = ContextMenuStrip1
        End With

        With Me.list2
            .Rows.Count = 1
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            ' For list2 the column count is not changed here, so the header range covers whatever
            ' columns the grid already has.
            Dim header As CellRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            header.StyleNew.ForeColor = Color.Blue
            header.StyleNew.BackColor = FlexGridHelpers.AccentColor
            Me.list2(0, 0) = SharedState.GridHeaderText
            .Styles.Normal.Border.Style = BorderStyleEnum.None
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow
            .BorderStyle = UiDefaults.DefaultBorderStyle
            .AllowSorting = AllowSortingEnum.SingleColumn
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Spill
            .ContextMenuStrip = ContextMenuStrip1
            .EndUpdate()
        End With

        AddFlow1.CanDrawLink = False
        AddFlow1.CanDragScroll = True
        AddFlow1.AutoSize = True
        AddFlow1.AutoScroll = True
        ' The raw value 0 is cast to the enum instead of naming one of its members.
        AddFlow1.ScrollbarsDisplayMode = CType(0, Lassalle.Flow.ScrollbarsDisplayMode)

        With Me.MenuStrip1
            ' The font keeps its name, style and unit, and only its size changes to
            ' UiDefaults.Scale10; the same pattern is used for the labels, text boxes, grids and
            ' button below.
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        C1Sizer1.SplitterWidth = 8

        ' Only Label and TextBox children of the panel are resized; any other control types inside
        ' it keep their fonts.
        For Each ctl As Control In TableLayoutPanel1.Controls
            If TypeOf ctl Is Label Then
                With ctl
                    .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf ctl Is TextBox Then
                With ctl
                    .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
        Next

        With Me.glsys
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With Me.list1
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With Me.list2
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With

        With Me.Button1
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        ' The font and AutoSize set in the block above are set again here. With AutoSize on, the
        ' 120 by 30 size acts as a starting size that can grow to fit the caption, because a
        ' Button's AutoSizeMode defaults to GrowOnly.
        With Me.Button1
            .UseVisualStyleBackColor = False
            .FlatStyle = FlatStyle.Flat
            .FlatAppearance.BorderSize = 1
            .FlatAppearance.BorderColor = CType(UiDefaults.ButtonBorderColor, Color)
            .BackColor = CType(UiDefaults.ButtonBackColor, Color)
            .Width = 120
            .Height = 30
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
            AddHandler .MouseEnter, AddressOf FlexGridHelpers.Button_MouseEnter
            AddHandler .MouseLeave, AddressOf FlexGridHelpers.Button_MouseLeave
        End With

        ' The column sizing routine is called directly with no sender or event arguments, so it
        ' must not depend on either.
        SizeGridColumns(Nothing, Nothing)

        glsys.Focus()
        ' Cell (1, 2) is selected in glsys, but focus then moves to Button1, so the form opens
        ' with the button focused and that cell selected.
        glsys.Select(1, 2)
        _totalDemand = 9999999
        Button1.Focus()

        ' The handler is attached only after all setup, so NumeinFG sees only key presses made
        ' while editing cells once the form is shown.
        AddHandler glsys.KeyPressEdit, AddressOf NumeinFG
    End Sub

End Class
End Namespace
