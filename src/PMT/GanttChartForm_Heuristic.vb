' Sets up the form when it loads. It applies sizing and window state and loads example 1, then
' reads the order and machine counts from two text boxes. Those counts size and label the glsys
' grid and the glList grid. glsys gets a header row and column, one row per machine and one column
' per order; glList starts empty but has the same column count and centred alignment. After
' RunStartupSetup the handler sets the chart's menu and scale, rescales fonts to Scale10, fits
' grid columns and attaches an edit-keypress handler to glsys.
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class GanttChartForm
    Inherits System.Windows.Forms.Form

    Private Sub OnFormLoad(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        ApplySizing(Me)
        Geometry.UiDefaults.ActiveTitle = GetLookupItem(98456)
        If Geometry.UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
        ' KeyPreview lets the form receive key events before the focused control does.
        Me.KeyPreview = True
        LoadExample(1)

        With StatusStrip1
            .BackColor = Geometry.UiDefaults.LightBlueColor
            .ForeColor = Color.White
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With

        ' Val reads leading numeric text and gives 0 when there is none, so an empty or
        ' non-numeric box gives a count of zero and the header loops below do nothing; "5 orders"
        ' gives 5. The order count becomes grid columns and the machine count becomes rows.
        _fixedRows = CInt(Val(txtOrders.Text))
        _rowCount = CInt(Val(txtMachines.Text))

        glsys(0, 0) = Localization.SharedState.CornerHeaderText
        ' Each row header joins the prefix, lookup item 2248 and the row number, so row 3 ends in
        ' "3".
        For i = 1 To _rowCount
            glsys(i, 0) = Localization.SharedState.RowHeaderPrefix & GetLookupItem(2248) & Format(i)
        Next
        For i = 1 To _fixedRows
            glsys(0, i) = i.ToString()
        Next
        Call String.Concat(GetLookupItem(5418), Localization.SharedState.ColumnHeaderSuffix)
        SelectedIndex = -1

        ' The sizer's second row is set to a whole number of glsys row heights. With a header
        ' height of 20 and 4 machines it becomes 120 when LoadSucceeded is true, otherwise 100.
        If LoadSucceeded Then
            C1Sizer1.Grid.Rows(1).Size = glsys.Rows(0).HeightDisplay * (_rowCount + 2)
        Else
            C1Sizer1.Grid.Rows(1).Size = glsys.Rows(0).HeightDisplay * (_rowCount + 1)
        End If

        ' With no fixed rows or columns, header row 0 and column 0 are ordinary cells. The row
        ' count is one more than the header plus machine rows.
        With glsys
            .Cols.Fixed = 0
            .Rows.Fixed = 0
            .Cols.Count = _fixedRows + 1
            .Rows.Count = _rowCount + 2
            .ScrollBars = System.Windows.Forms.ScrollBars.None
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            For i = 1 To .Cols.Count - 1
                .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
            .AllowSorting = AllowSortingEnum.None
            .HighLight = HighLightEnum.Never
            With .Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .ContextMenuStrip = ContextMenuStrip1
        End With

        With glList
            .Cols.Fixed = 0
            .Rows.Fixed = 0
            ' glList starts with no rows but the same column count as glsys.
            .Rows.Count = 0
            .Cols.Count = _fixedRows + 1
            .ScrollBars = System.Windows.Forms.ScrollBars.None
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            For i = 1 To .Cols.Count - 1
                .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
            .AllowSorting = AllowSortingEnum.None
            .HighLight = HighLightEnum.Never
            .AllowEditing = False
            ' Spill lets long text flow into empty neighbouring cells.
            .AllowMerging = AllowMergingEnum.Spill
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            With .Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .HighLight = HighLightEnum.Never
            .ContextMenuStrip = ContextMenuStrip1
        End With

        RunStartupSetup()
        _ganttChart.ContextMenuStrip = ContextMenuStrip4
        ' This runs after RunStartupSetup and uses the chart's width at that point; a width of 800
        ' gives 600.
        _scaleFactor = 0.75 * _ganttChart.Width
        ToolStripStatusLabel1.Text = Nothing

        With MenuStrip1
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        ' Only the Label and TextBox controls held directly by TableLayoutPanel3 are changed. Each
        ' keeps its font name, style and unit, and only the size becomes Scale10.
        For Each ctrl As Control In TableLayoutPanel3.Controls
            If TypeOf ctrl Is Label Then
                With ctrl
                    .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf ctrl Is TextBox Then
                With ctrl
                    .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
        Next

        With MainTabControl
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With glsys
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With glList
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With Button1
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        ' Column fitting runs after every font change above.
        FitGridColumns(Nothing, Nothing)
        ' The handler is attached only after both grids are fully configured.
        AddHandler glsys.KeyPressEdit, AddressOf NumeinFG
    End Sub
End Class
End Namespace
