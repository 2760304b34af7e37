' Sets up the scheduling form when it loads and filters what can be typed into its system grid.
' The load handler reads the two counts from the Nauf and Nmasch text boxes after LoadExample(1)
' has run. It then sizes and labels GridSystem and gives List1 the same number of columns. Next it
' applies the scaled font to the menu, labels, text boxes, tabs, grids and button, and only then
' resizes the columns. Finally it attaches NumeinFG, which rejects any key in GridSystem's editor
' that is not a digit, a control key or a single DefaultValue character.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class NEHnonPertub
    Inherits System.Windows.Forms.Form

#Region "Generer l'affichage de la GRID 1"

    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ReleaseExternalInstance(Me)

        Geometry.UiDefaults.ActiveTitle = LookupByIndex(98456)

        If Geometry.UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If

        Me.KeyPreview = True
        ContextMenuStrip4.Items(2).Visible = False

        ' fgSchedule is given a fixed 21 by 11 size before the example is loaded.
        fgSchedule.Cols.Count = 21
        fgSchedule.Rows.Count = 11

        LoadExample(1)

        ' Both counts are read only after LoadExample(1), so they take whatever the text boxes
        ' hold at that point. Non-numeric text gives 0, which leaves GridSystem with one column
        ' and two rows and skips both labelling loops.
        _columnCount = CInt(Val(Nauf.Text))
        ColumnCount = CInt(Val(Nmasch.Text))

        GridSystem.Cols.Count = _columnCount + 1
        GridSystem.Rows.Count = ColumnCount + 2
        GridSystem(0, 0) = Localization.SharedState.CornerText

        ' Column 0 of rows 1 to ColumnCount gets a row label, so with ColumnCount 3 rows 1, 2 and
        ' 3 are labelled and the last row stays unlabelled.
        For i As Integer = 1 To ColumnCount
            GridSystem(i, 0) = Localization.SharedState.RowPrefix & LookupByIndex(2248) & Format(i, "")
        Next

        ' Row 0 of columns 1 to _columnCount gets plain numbers, for example "1", "2", "3" when
        ' _columnCount is 3.
        For i As Integer = 1 To _columnCount
            GridSystem(0, i) = i.ToString()
        Next

        SelectedIndex = -1

        With StatusStrip1
            .BackColor = Geometry.UiDefaults.LightBlueColor
            .ForeColor = Color.White
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        ' Height covers the header row, ColumnCount rows and the extra row; for example a 20-pixel
        ' row and ColumnCount 3 give 100.
        C1Sizer1.Grid.Rows(1).Size = GridSystem.Rows(0).HeightDisplay * (ColumnCount + 2)

        With GridSystem
            ' With no fixed rows or columns, the labels written above sit in ordinary cells and
            ' take the same centred style as the data.
            .Cols.Fixed = 0
            .Rows.Fixed = 0
            .Cols.Count = _columnCount + 1
            .Rows.Count = ColumnCount + 2
            .ScrollBars = ScrollBars.None

            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter

            For i As Integer = 1 To .Cols.Count - 1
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

        With List1
            .Cols.Fixed = 0
            .Rows.Fixed = 0
            ' List1 starts with no rows but the same column count as GridSystem, so the two line
            ' up column for column.
            .Rows.Count = 0
            .Cols.Count = _columnCount + 1
            .ScrollBars = ScrollBars.None

            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter

            For i As Integer = 1 To .Cols.Count - 1
                .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
            Next

            .AllowSorting = AllowSortingEnum.None
            .HighLight = HighLightEnum.Never
            .AllowEditing = False
            ' Spill lets a long cell text run into empty neighbouring cells.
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

        CallGanttHelperOperation()

        PomGantt1.ContextMenuStrip = ContextMenuStrip4

        ' The scale is three quarters of the current Gantt width, for example 600 for an 800-pixel
        ' control.
        _fontScale = 0.75 * PomGantt1.Width

        With MenuStrip1
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        'appliquer la police
        Dim ctrlChid2 As Control
        ' Only Label and TextBox children receive the scaled font; other control types in the
        ' panel keep theirs.
        For Each ctrlChid2 In TableLayoutPanel3.Controls

            If TypeOf (ctrlChid2) Is Label Then
                With ctrlChid2
                    .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If

            If TypeOf (ctrlChid2) Is TextBox Then
                With ctrlChid2
                    .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
        Next

        With TabControl1
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With GridSystem
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With List1
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With Button1
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        ' Runs after every font change, so any sizing it does sees the final fonts.
        ResizeGridColumns(Nothing, Nothing)

        AddHandler GridSystem.KeyPressEdit, New KeyPressEditEventHandler(AddressOf NumeinFG)

    End Sub

#End Region

#Region "Events"

    Public Sub NumeinFG(ByVal sender As Object, ByVal e As KeyPressEditEventArgs)

        ' Clearing first means an earlier rejection message disappears on the next keystroke.
        ErrorProvider1.SetError(GridSystem.Editor, "")

        ' Column 0 holds the row labels, so keys there are not filtered.
        If e.Col = 0 Then
            Exit Sub
        End If

        ' The DefaultValue character is accepted only while the editor text lacks it. For example,
        ' typing it after "12" is allowed, but a second one in "1" plus that character is
        ' rejected.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And GridSystem.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(GridSystem.Editor, Localization.SharedState.OkOnly2)
            ' Marking the key handled discards it, so the rejected character never reaches the
            ' cell.
            e.Handled = True
        End If

    End Sub

#End Region

End Class
End Namespace
