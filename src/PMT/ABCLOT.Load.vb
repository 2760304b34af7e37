' Prepares the form when it loads: it runs shared setup, clears the chart, and sizes and styles
' three FlexGrid tables (Glsys, Results, Costs) for two products and four columns. Glsys and
' Results get rows = products + 1 and cols = columns + 2, so the defaults give 3 rows by 6
' columns, while Costs always has 5 columns. InitializeView, Beispiel(1) and PopulateGrid(0) run
' only after all three grids have their counts and styles. Fonts are then rescaled to
' UiDefaults.Scale10, and key handlers are attached last.
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports Geometry

Namespace PMT
Partial Public Class ABCLOT
    Inherits System.Windows.Forms.Form


    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim index As Integer

        UiDefaults.CurrentFormName = ""
        InvokeSetup(Me)

        If UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
        ' With KeyPreview on, the form receives key events before the focused control does.
        Me.KeyPreview = True

        ' This is the smallest width allowed by the column-width formula for Glsys and Results
        ' below.
        _defaultColumnWidth = 50
        MIPanschalten()

        ' Fills Labels(1) through Labels(50) with "Features1" to "Features50"; Labels(0) is left
        ' unchanged here.
        For index = 1 To 50
            Labels(index) = "Features" & index.ToString
        Next

        ' The chart is torn down and its series emptied, so it starts blank until data is loaded.
        InvokeTeardown(FlexChart1)
        FlexChart1.Series.Clear()

        _endPeriod = 1
        _isLoaded = 1
        Button1.Visible = False
        NpBox.Text = ""
        ' With 2 products the grids below get 2 + 1 = 3 rows; with 4 columns Glsys and Results get
        ' 4 + 2 = 6 columns.
        _productCount = 2
        NtBox.Text = ""
        _columnCount = 4

        Glsys.Rows.Count = _productCount + 1
        Glsys.Cols.Count = _columnCount + 2
        Results.Rows.Count = _productCount + 1
        Results.Cols.Count = _columnCount + 2
        Results.Cols.Fixed = 0
        Costs.Rows.Count = _productCount + 1
        ' Costs uses a fixed 5 columns, so changing _columnCount does not resize it.
        Costs.Cols.Count = 5

        With Glsys
            ' With no fixed rows or columns, row 0 and column 0 are ordinary editable cells;
            ' column 0 is just made 200 wide.
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(0).Width = 200
            For index = 1 To .Cols.Count - 1
                .Cols(index).TextAlign = TextAlignEnum.CenterCenter
                .Cols(index).TextAlignFixed = TextAlignEnum.CenterCenter
                ' Each column gets an equal share of the width left after column 0, but never less
                ' than 50. For example, with 5 data columns a client width of 600 gives (600 - 200) / 5 = 80,
                ' and a width of 300 gives 20, which is raised to 50.
                .Cols(index).Width = CInt(Math.Max(_defaultColumnWidth, CSng((.ClientSize.Width - .Cols(0).Width) / (.Cols.Count - 1))))
            Next
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow
            .BorderStyle = UiDefaults.DefaultBorderStyle
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Nodes
            .AllowSorting = AllowSortingEnum.None
            .ContextMenuStrip = ContextMenuStrip1
            EndGridUpdate(Glsys)
        End With

        With Results
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            ' Unlike the other two grids, Results sets the fixed-cell alignment of column 0 to
            ' left-center.
            .Cols(0).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(0).Width = 200
            For index = 1 To .Cols.Count - 1
                .Cols(index).TextAlign = TextAlignEnum.CenterCenter
                .Cols(index).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(index).Width = CInt(Math.Max(_defaultColumnWidth, CSng((.ClientSize.Width - .Cols(0).Width) / (.Cols.Count - 1))))
            Next
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow
            .BorderStyle = UiDefaults.DefaultBorderStyle
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Nodes
            .AllowSorting = AllowSortingEnum.None
            .ContextMenuStrip = ContextMenuStrip1
        End With

        With Costs
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(0).Width = 200
            For index = 1 To .Cols.Count - 1
                .Cols(index).TextAlign = TextAlignEnum.CenterCenter
                .Cols(index).TextAlignFixed = TextAlignEnum.CenterCenter
                ' Costs columns get no star sizing and no computed share, so they keep their
                ' default widths.
                .Cols(index).StarWidth = ""
            Next
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow
            .BorderStyle = UiDefaults.DefaultBorderStyle
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Nodes
            .AllowSorting = AllowSortingEnum.None
            .ContextMenuStrip = ContextMenuStrip1
            EndGridUpdate(Costs)
        End With

        InitializeView()
        Beispiel(1)
        PopulateGrid(0)

        With MenuStrip1
            ' Each font is rebuilt with the same family, style and unit, changing only its size to
            ' UiDefaults.Scale10.
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        ' Only Labels that sit directly in TableLayoutPanel1 are rescaled; controls nested deeper
        ' are not visited.
        For Each ctrl As Control In TableLayoutPanel1.Controls
            If TypeOf ctrl Is Label Then
                With ctrl
                    .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
        Next

        With Glsys
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        ' KeyPress handles keys typed on the Glsys grid itself, while KeyPressEdit below handles
        ' keys typed into an open cell editor.
        AddHandler Glsys.KeyPress, AddressOf Numein

        With Results
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With Costs
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With

        ' Glsys and Costs share NumeinFG for their cell editors; Results gets no key handler.
        AddHandler Glsys.KeyPressEdit, AddressOf NumeinFG
        AddHandler Costs.KeyPressEdit, AddressOf NumeinFG

        ' The status strip is restyled last, using the same Scale10 font size as the grids and
        ' labels.
        With StatusStrip1
            .BackColor = UiDefaults.LightBlueColor
            .ForeColor = Color.White
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
    End Sub

End Class
End Namespace
