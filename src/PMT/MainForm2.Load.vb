' Prepares the main form when it first loads. It records the active form id and runs the grid
' operation on the form, then sets window state and key preview. Next it styles SystemGrid,
' ResultGrid and ProductGrid, each with no fixed rows or columns, an accent-coloured first row and
' the shared context menu. It then rescales the fonts of the menu, labels, text boxes, grids and
' button to Scale10. Only after that does it load scenario 1, size the columns and attach the edit
' key handler to SystemGrid.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class MainForm2
    Inherits Form

    Private Sub HandleFormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Dim c As Integer
        Dim ff As Control

        Geometry.UiDefaults.ActiveFormId = 123510
        RunGridOperation(Me)

        If Geometry.UiDefaults.StartMaximized Then
            WindowState = FormWindowState.Maximized
        End If
        ' With KeyPreview on, the form receives key events before the focused control does.
        KeyPreview = True

        With SystemGrid
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .Cols.Count = 5
            For c = 0 To .Cols.Count - 1
                ' Splits the client width evenly across the five columns, and CInt rounds each
                ' share. For example, a width of 502 gives 100.4, which rounds to 100, so the
                ' columns can fall a few pixels short of the full width.
                .Cols(c).Width = CInt(.ClientSize.Width / .Cols.Count)
                .Cols(c).TextAlign = TextAlignEnum.CenterCenter
                .Cols(c).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
            .Styles.Editor.BackColor = Color.GreenYellow
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            .AllowSorting = AllowSortingEnum.None
            With .Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .HighLight = HighLightEnum.Never
            .ContextMenuStrip = ContextMenuStrip1
            ' Because Rows.Fixed is 0, row 0 is an ordinary cell row. This range covers all five
            ' of its columns. StyleNew gives the range its own style, so the accent and blue text
            ' stay on that first row and do not change the shared Normal style.
            Dim rngSystem As CellRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            rngSystem.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            rngSystem.StyleNew.ForeColor = Color.Blue
        End With

        With ResultGrid
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .Cols.Count = 5
            For c = 0 To .Cols.Count - 1
                .Cols(c).Width = CInt(.ClientSize.Width / .Cols.Count)
                .Cols(c).TextAlign = TextAlignEnum.CenterCenter
                .Cols(c).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
            .Styles.Editor.BackColor = Color.GreenYellow
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            .AllowSorting = AllowSortingEnum.None
            ' Unlike SystemGrid, ResultGrid is made read-only, so its cells cannot be edited.
            .AllowEditing = False
            With .Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .HighLight = HighLightEnum.Never
            .AllowEditing = False
            .ContextMenuStrip = ContextMenuStrip1
            Dim rngResult As CellRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            rngResult.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            rngResult.StyleNew.ForeColor = Color.Blue
        End With

        With ProductGrid
            ProductGrid(0, 0) = BoxValue(4732)
            .Cols.Count = 1
            .Rows.Count = 1
            .Cols.Fixed = 0
            .Rows.Fixed = 0
            ' ProductGrid has a single column that takes the whole client width.
            .Cols(0).Width = .ClientSize.Width
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            .AllowSorting = AllowSortingEnum.None
            With .Styles
                .Normal.Border.Style = BorderStyleEnum.None
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .AllowSorting = AllowSortingEnum.None
            .AllowEditing = False
            .HighLight = HighLightEnum.Never
            .ContextMenuStrip = ContextMenuStrip1
            Dim rngProduct As CellRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            rngProduct.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            rngProduct.StyleNew.ForeColor = Color.Blue
        End With

        With MenuStrip1
            ' A Font cannot be changed in place, so a new one is built. It keeps the old name,
            ' style and unit and swaps in only the Scale10 size.
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        C1Sizer1.SplitterWidth = 8

        ' Only direct children of TableLayoutPanel1 are visited, so labels or text boxes nested
        ' inside other containers keep their size.
        For Each ff In TableLayoutPanel1.Controls
            If TypeOf ff Is Label Then
                With ff
                    .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf ff Is TextBox Then
                With ff
                    .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
        Next

        With ProductGrid
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With

        With SystemGrid
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With

        With ResultGrid
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With

        With Button1
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        ' The scenario is loaded after all styling and font changes, so column sizing runs against
        ' the final fonts and content. AutoSizeColumns takes event-handler arguments, which are
        ' passed here as Nothing.
        LoadScenario(1)
        AutoSizeColumns(Nothing, Nothing)

        ' The handler is attached at the end of the load, so NumeinFG is wired only after the
        ' scenario has been filled in.
        AddHandler SystemGrid.KeyPressEdit, AddressOf NumeinFG

    End Sub
End Class
End Namespace
