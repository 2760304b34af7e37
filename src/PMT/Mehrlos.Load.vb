' Prepares the Mehrlos form when it loads. It sets the active module caption, then positions and
' sizes the window. It lays out two FlexGrids: Glsys gets six equal columns, a styled header in
' row 0 and row numbers down column 0. ResourceList gets three read-only columns split 60/20/20.
' The sizer row is sized to fit the numbered rows. After the grids, tabs and chart are configured,
' it calls UpdateView(1). It then rescales fonts to UiDefaults.Scale10 and attaches numeric key
' handlers to the text boxes and to the Glsys editor.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Helpers
Imports Localization

Namespace PMT
Partial Public Class Mehrlos
    Inherits Form

    ''' <summary>
    ''' Runs once on the form's Load event. The steps are ordered so that UpdateView(1) works on
    ''' grids and a chart that are already laid out and cleared.
    ''' </summary>
    Private Sub InitializeFormLayout(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim r As Integer
        Dim rowHeight As Object
        Dim ctrl As Control
        Dim headerRange As CellRange

        UiDefaults.ActiveModule = GetResourceObject(173318)
        CenterForm(Me)
        If UiDefaults.StartMaximized Then
            WindowState = FormWindowState.Maximized
        End If
        KeyPreview = True
        ApplyChartStyle(FlexChart1)
        UpdateMenuRendererColors()
        ' Row 0 holds the six captions, each built from a shared prefix plus localized resource
        ' text. Because Rows.Fixed is set to 0 below, this header is an ordinary row styled
        ' separately.
        Glsys.Cols.Count = 6
        Glsys.SetData(0, 0, SharedState.HeaderPrefix0 & GetResourceObject(173340))
        Glsys.SetData(0, 1, SharedState.HeaderPrefix1 & GetResourceObject(173348))
        Glsys.SetData(0, 2, SharedState.HeaderPrefix2 & GetResourceObject(173362))
        Glsys.SetData(0, 3, SharedState.HeaderPrefix3 & GetResourceObject(173376))
        Glsys.SetData(0, 4, SharedState.HeaderPrefix4 & GetResourceObject(173390))
        Glsys.SetData(0, 5, SharedState.HeaderPrefix5 & GetResourceObject(173404))
        With Glsys
            .ScrollBars = ScrollBars.None
            ' Glsys has 50 rows: row 0 is the header and data rows start at 1.
            .Rows.Count = 50
            For r = 0 To .Cols.Count - 1
                .Cols(r).TextAlign = TextAlignEnum.CenterCenter
                .Cols(r).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
        End With
        With Glsys
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            ' Each column takes a sixth of the client width, rounded by CInt. For example, 605 px
            ' gives 100.83, which rounds to 101 per column, so the six widths together can differ
            ' slightly from the client width.
            .Cols(0).Width = CInt(.ClientSize.Width / 6)
            .Cols(1).Width = CInt(.ClientSize.Width / 6)
            .Cols(2).Width = CInt(.ClientSize.Width / 6)
            .Cols(3).Width = CInt(.ClientSize.Width / 6)
            .Cols(4).Width = CInt(.ClientSize.Width / 6)
            .Cols(5).Width = CInt(.ClientSize.Width / 6)
            .BorderStyle = UiDefaults.DefaultBorderStyle
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = GetDefaultBackColor()
            .Styles.Editor.BackColor = Color.GreenYellow
            .AllowSorting = AllowSortingEnum.None
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Spill
            .ScrollBars = ScrollBars.Vertical
            ' With no fixed rows, the header look has to come from an explicit cell style on row 0
            ' across all columns.
            headerRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            headerRange.StyleNew.BackColor = FlexGridHelpers.AccentColor
            headerRange.StyleNew.ForeColor = Color.Blue
            .ContextMenuStrip = ContextMenu1
        End With
        ' Rows 1 to _maxAllowedValue get their number in column 0, formatted with a resource
        ' format string. Since Rows.Count is 50, _maxAllowedValue must stay at 49 or below.
        For r = 1 To _maxAllowedValue
            Glsys.SetData(r, 0, Format(r, GetResourceObject(2254)))
        Next
        ' The sizer row height is the header row's displayed height times the number of numbered
        ' rows plus the header, plus 3 px. For example, 20 px and a maximum of 10 gives 20 * 11 +
        ' 3 = 223.
        rowHeight = Glsys.Rows(0).HeightDisplay
        C1Sizer1.Grid.Rows(1).Size = CInt(CSng(rowHeight) * (_maxAllowedValue + 1) + 3)
        With ResourceList
            .Rows.Count = 0
            .Cols.Count = 3
            .Cols.Fixed = 0
            .AllowMerging = AllowMergingEnum.Spill
            ' The loop starts at 1, so column 0 keeps its default alignment.
            For r = 1 To ResourceList.Cols.Count - 1
                .Cols(r).TextAlign = TextAlignEnum.CenterCenter
                .Cols(r).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
            .Cols(0).Width = CInt(.ClientSize.Width * 0.6)
            .Cols(1).Width = CInt(.ClientSize.Width * 0.2)
            .Cols(2).Width = CInt(.ClientSize.Width * 0.2)
            .BorderStyle = UiDefaults.DefaultBorderStyle
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = GetDefaultBackColor()
            .Styles.Editor.BackColor = Color.GreenYellow
            .AllowEditing = False
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Spill
            .ScrollBars = ScrollBars.Vertical
            .ContextMenuStrip = ContextMenu1
        End With
        TabControl1.TabPages(0).BackColor = SystemColors.Info
        TabControl1.TabPages(0).ForeColor = Color.Blue
        TabControl1.TabPages(1).BackColor = SystemColors.Info
        TabControl1.TabPages(1).ForeColor = Color.Blue
        FlexChart1.Series.Clear()
        ' Ein shows the same value, 1, that is passed to UpdateView.
        Ein.Text = CStr(1)
        UpdateView(1)
        ' _measuredWidth is taken once, as 60% of the Gantt control's width at load time.
        _measuredWidth = 0.6 * POMGantt1.Width
        ' Only TextBoxes that are direct children of TableLayoutPanel1 get the Numein handler;
        ' text boxes nested inside other containers are not visited.
        For Each ctrl In TableLayoutPanel1.Controls
            If TypeOf ctrl Is TextBox Then
                AddHandler ctrl.KeyPress, AddressOf Numein
            End If
        Next
        With MenuStrip1
            .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With
        C1Sizer1.SplitterWidth = 8
        With TabControl1
            .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With
        ' Each font is rebuilt at the UiDefaults.Scale10 size, keeping its name, style and unit.
        For Each ctrl In TableLayoutPanel1.Controls
            If TypeOf ctrl Is Label Then
                With ctrl
                    .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf ctrl Is TextBox Then
                With ctrl
                    .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
        Next
        With Glsys
            .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With
        With Button1
            .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With
        With Button1
            .UseVisualStyleBackColor = False
            .FlatStyle = FlatStyle.Flat
            .FlatAppearance.BorderSize = 1
            .FlatAppearance.BorderColor = CType(UiDefaults.ButtonBorderColor, Color)
            .BackColor = CType(UiDefaults.ButtonBackColor, Color)
            ' With AutoSize on, the 120 by 30 size is a starting size that the button can grow
            ' from to fit its text.
            .Width = 120
            .Height = 30
            .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
            AddHandler .MouseEnter, AddressOf FlexGridHelpers.ButtonMouseEnter
            AddHandler .MouseLeave, AddressOf FlexGridHelpers.ButtonMouseLeave
        End With
        POMGantt1.ContextMenuStrip = ContextMenu2
        ' Edits inside Glsys cells go through NumeinFG, separately from the text boxes' Numein
        ' handler.
        AddHandler Glsys.KeyPressEdit, AddressOf NumeinFG
    End Sub

End Class
End Namespace
