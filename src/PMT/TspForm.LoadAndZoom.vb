' Sets up the form's two flex grids and surrounding controls, and lets the keyboard zoom the
' grids. On load it loads example 1, styles SystemGrid and ListGrid, and sizes the sizer's second
' row to fit the system grid. It also gives the menu, labels, text boxes, tab control, grids and
' button a common font size from UiDefaults.Scale10. KeyPreview routes key presses to the form
' first, where plus-style keys grow both grid fonts by 1.1 and minus-style keys shrink them. After
' each such key press the sizer row is resized and the graph is rebuilt.
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Util
Imports Geometry
Imports Helpers

Namespace PMT
Partial Public Class TspForm
    Inherits Form

    Private Sub HandleZoomKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles MyBase.KeyPress
        ' Escape (character code 27) leaves before any font change, resize or graph rebuild.
        If AscW(e.KeyChar) = 27 Then Exit Sub
        ' While UiDefaults.showHelpHints is off, no key press changes fonts, the sizer row or the
        ' graph.
        If Not UiDefaults.showHelpHints Then Exit Sub
        Dim ft As Single
        Select Case e.KeyChar
            ' Each press multiplies the size by 1.1, so a 10 pt font becomes 11 pt and then 12.1
            ' pt.
            Case "+"c, "#"c
                With Me.SystemGrid
                    ft = .Font.Size
                    ft = CSng(ft * 1.1)
                    .Font = New Font(.Font.Name, ft, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With Me.ListGrid
                    ft = .Font.Size
                    ft = CSng(ft * 1.1)
                    .Font = New Font(.Font.Name, ft, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
            ' Dividing by the same factor reverses a grow step, so 11 pt returns to 10 pt.
            Case "-"c, "'"c
                With Me.SystemGrid
                    ft = .Font.Size
                    ft = CSng(ft / 1.1)
                    .Font = New Font(.Font.Name, ft, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With Me.ListGrid
                    ft = .Font.Size
                    ft = CSng(ft / 1.1)
                    .Font = New Font(.Font.Name, ft, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
        End Select
        ' This resize and the rebuild run for any key that passed the two checks above, including
        ' keys that are not zoom keys. The sizer row holds CityCount + 2 grid rows plus 3 pixels,
        ' so a row height of 20 with CityCount 5 gives 143.
        Me.C1Sizer1.Grid.Rows(1).Size = Me.SystemGrid.Rows(0).HeightDisplay * (CityCount + 2) + 3
        BuildGraph()
    End Sub

    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ReleaseResource(Me)
        UiDefaults.ActiveModule = ""
        If UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
        ' Without KeyPreview, keys typed while a grid has focus would not reach the form's zoom
        ' handler.
        Me.KeyPreview = True
        Me.AcceptButton = Me.Button1
        Me.Button1.Text = ""
        ' The sizer height set further down reads CityCount after this call has run.
        LoadExample(1)

        With Me.SystemGrid
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .AllowSorting = AllowSortingEnum.None
            .HighLight = HighLightEnum.Never
            .Styles.Editor.BackColor = Color.GreenYellow
            .BorderStyle = UiDefaults.DefaultBorderStyle
            With .Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .HighLight = HighLightEnum.Never
            .ContextMenuStrip = Me.ContextMenuStrip1
        End With

        With Me.ListGrid
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .Cols.Count = 1
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            ' The only column is as wide as the grid's client area, so it fills the visible width.
            .Cols(0).Width = .ClientSize.Width
            ' The top cell gets its own style with an accent background and blue text, and its
            ' content is cleared.
            Dim rng As CellRange = .GetCellRange(0, 0, 0, 0)
            rng.StyleNew.BackColor = FlexGridHelpers.AccentColor
            rng.StyleNew.ForeColor = Color.Blue
            Me.ListGrid(0, 0) = ""
            .AllowSorting = AllowSortingEnum.None
            .HighLight = HighLightEnum.Never
            .BorderStyle = UiDefaults.DefaultBorderStyle
            With .Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .AllowEditing = False
            .HighLight = HighLightEnum.Never
            .ContextMenuStrip = Me.ContextMenuStrip1
        End With

        ' Uses the same height formula as the key handler, so zooming and loading size the row the
        ' same way.
        Me.C1Sizer1.Grid.Rows(1).Size = Me.SystemGrid.Rows(0).HeightDisplay * (CityCount + 2) + 3

        With Me.MenuStrip1
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        ' Only Label and TextBox children of the layout panel receive the scaled font. Other
        ' control types keep their own font.
        For Each c As Control In Me.TableLayoutPanel1.Controls
            If TypeOf c Is Label Then
                With c
                    .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf c Is TextBox Then
                With c
                    .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
        Next

        With Me.TabControl1
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        ' On every load the grid fonts are reset to Scale10, and this is the size that the zoom
        ' keys then multiply or divide.
        With Me.SystemGrid
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With Me.ListGrid
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With Me.Button1
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With
    End Sub

End Class
End Namespace
