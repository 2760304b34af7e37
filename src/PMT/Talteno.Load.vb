' Runs once when the form loads: it seeds a three-item example into the shared UiDefaults tables
' and InverseMatrix, then sizes and styles two FlexGrid controls to fit that item count.
' SystemGrid is editable and ResultGrid is read-only, but both get the same layout: an 80-pixel
' label column plus ItemCount+1 equal-width data columns, and ItemCount+1 rows. The data setup has
' to come before the grid code, because the row and column counts and PopulateGrid all read
' ItemCount. After that, fonts are rescaled to UiDefaults.Scale10, and the button and edit
' handlers are attached last.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Helpers
Imports Localization

Namespace PMT
Partial Public Class Talteno
    Inherits Form

    Private Sub ConfigureGrids(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim i As Integer
        Dim ctl As Control
        Dim headRange As CellRange
        Dim resultHeadRange As CellRange

        UiDefaults.HeaderText = CreateItemByIndex(125590)
        ' All 30 label slots get the same text followed by their number, so slot 7 ends with "7".
        ' Their first size entry is cleared, and entries 1 to 3 are set again further down.
        For i = 1 To 30
            UiDefaults.LabelTexts(i) = CreateItemByIndex(5564) & Format(i, "")
            UiDefaults.Sizes(i, 1) = 0
        Next i
        PrepareForm(Me)
        Me.KeyPreview = True
        If UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
        _captionSpacing = 40
        Me.NpBox.Text = CreateItemByIndex(41182)
        ' ItemCount drives every grid dimension below, so with 3 each grid gets 4 rows and 5
        ' columns.
        ItemCount = 3

        InverseMatrix(1, 1) = 0
        InverseMatrix(2, 1) = 0
        InverseMatrix(3, 1) = 0
        InverseMatrix(4, 1) = 20
        InverseMatrix(5, 1) = 40
        InverseMatrix(6, 1) = 100
        InverseMatrix(7, 1) = 80

        UiDefaults.Slots(1, 1) = 0
        UiDefaults.Slots(1, 2) = 0
        UiDefaults.Slots(1, 3) = 0
        UiDefaults.Slots(2, 1) = 3
        UiDefaults.Slots(2, 2) = 0
        UiDefaults.Slots(2, 3) = 0
        UiDefaults.Slots(3, 1) = 2
        UiDefaults.Slots(3, 2) = 1
        UiDefaults.Slots(3, 3) = 0

        ' These assignments come after the earlier ones to the same cells, so InverseMatrix(1,1)
        ' ends as 10 and (2,1) and (3,1) stay 0. Entries 4 to 7 keep 20, 40, 100 and 80.
        InverseMatrix(1, 1) = 10
        InverseMatrix(2, 1) = 0
        InverseMatrix(3, 1) = 0

        UiDefaults.Factors(1) = 10
        UiDefaults.Sizes(1, 1) = 200
        UiDefaults.Sizes(1, 2) = 50
        UiDefaults.Sizes(2, 1) = 100
        UiDefaults.Sizes(2, 2) = 200
        UiDefaults.Sizes(3, 1) = 300
        UiDefaults.Sizes(3, 2) = 200

        ' Item k gets k-1 ranks, listing 1 through k-1. LinkTable holds the same relations as the
        ' pairs (2,1), (3,1) and (3,2), and LinkCount equals its three filled rows.
        UiDefaults.ChildCounts(1) = 0
        UiDefaults.ChildCounts(2) = 1
        UiDefaults.Ranks(2, 1) = 1
        UiDefaults.ChildCounts(3) = 2
        UiDefaults.Ranks(3, 1) = 1
        UiDefaults.Ranks(3, 2) = 2

        UiDefaults.LinkCount = 3
        UiDefaults.LinkTable(1, 1) = 2
        UiDefaults.LinkTable(1, 2) = 1
        UiDefaults.LinkTable(2, 1) = 3
        UiDefaults.LinkTable(2, 2) = 1
        UiDefaults.LinkTable(3, 1) = 3
        UiDefaults.LinkTable(3, 2) = 2

        UiDefaults.MaxIndex = ItemCount
        bild3()

        ' Both grids use one row and two columns more than ItemCount, so every grid below is
        ' shaped from this single value.
        Me.SystemGrid.Rows.Count = ItemCount + 1
        Me.SystemGrid.Cols.Count = ItemCount + 2
        Me.ResultGrid.Rows.Count = ItemCount + 1
        Me.ResultGrid.Cols.Count = ItemCount + 2

        With Me.SystemGrid
            .Cols.Fixed = 0
            .Rows.Fixed = 0
            .Cols(0).Width = 80
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            For i = 1 To .Cols.Count - 1
                ' The width left after the 80-pixel label column is split evenly over the data
                ' columns, with at least 40 pixels in total. For example, a client width of 480
                ' gives (480-80)/4 = 100 per column, while a width of 100 gives only 40/4 = 10.
                .Cols(i).Width = CInt(Math.Max(40, .ClientSize.Width - 80) / (.Cols.Count - 1))
                .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
            Next i
            .ScrollBars = ScrollBars.None
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow
            .AllowSorting = AllowSortingEnum.MultiColumn
            .AllowEditing = True
            .HighLight = HighLightEnum.Never
            .ContextMenuStrip = Me.ContextMenuStrip1
            ' Only cell (0,0) gets the accent background and blue text, because no rows or columns
            ' are fixed.
            headRange = .GetCellRange(0, 0, 0, 0)
            headRange.StyleNew.BackColor = FlexGridHelpers.AccentColor
            headRange.StyleNew.ForeColor = Color.Blue
            .EndUpdate()
        End With

        With Me.ResultGrid
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .Cols(0).Width = 80
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            ' This repeats the SystemGrid layout, so the two grids line up column for column.
            For i = 1 To .Cols.Count - 1
                .Cols(i).Width = CInt(Math.Max(40, .ClientSize.Width - 80) / (.Cols.Count - 1))
                .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
            Next i
            .ScrollBars = ScrollBars.None
            .HighLight = HighLightEnum.Never
            .AllowSorting = AllowSortingEnum.MultiColumn
            ' With editing off here, SystemGrid is the only grid that takes typed input.
            .AllowEditing = False
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow
            .HighLight = HighLightEnum.Never
            .ContextMenuStrip = Me.ContextMenuStrip1
            resultHeadRange = .GetCellRange(0, 0, 0, 0)
            resultHeadRange.StyleNew.BackColor = FlexGridHelpers.AccentColor
            resultHeadRange.StyleNew.ForeColor = Color.Blue
            .EndUpdate()
        End With

        PopulateGrid(ItemCount)
        Me.SystemGrid.Focus()
        ' Selects row 1, column ItemCount+1, which is the last column because Cols.Count is
        ' ItemCount+2.
        Me.SystemGrid.Select(1, ItemCount + 1)
        Me.SystemGrid.EndUpdate()

        With Me.MenuStrip1
            .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With
        Me.C1Sizer1.SplitterWidth = 8

        ' Only Label and TextBox children are rescaled, so any other control in the panel keeps
        ' its current font.
        For Each ctl In Me.TableLayoutPanel1.Controls
            If TypeOf ctl Is Label Then
                With ctl
                    .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf ctl Is TextBox Then
                With ctl
                    .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
        Next

        With Me.SystemGrid
            .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With
        With Me.ResultGrid
            .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With Me.Button1
            .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With
        With Me.Button1
            .UseVisualStyleBackColor = False
            .FlatStyle = FlatStyle.Flat
            .FlatAppearance.BorderSize = 1
            .FlatAppearance.BorderColor = UiDefaults.ButtonBorderColor
            .BackColor = UiDefaults.ButtonBackColor
            .Width = 120
            .Height = 30
            .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
            ' The shared helpers change the button's look while the pointer is over it, on top of
            ' the flat style and colors set above.
            AddHandler .MouseEnter, AddressOf FlexGridHelpers.Button_MouseEnter
            AddHandler .MouseLeave, AddressOf FlexGridHelpers.Button_MouseLeave
        End With
        ' The caption joins an indexed item with a suffix kept in SharedState.
        Me.Button1.Text = CreateItemByIndex(5418) & SharedState.ButtonSuffix

        ' This is attached after the grid has been filled, so NumeinFG handles keystrokes typed
        ' into SystemGrid's cell editor.
        AddHandler Me.SystemGrid.KeyPressEdit, AddressOf NumeinFG
    End Sub

End Class
End Namespace
