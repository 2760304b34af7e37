' Prepares the diagram form when it loads: it places the window, fills two text boxes from
' ItemLimit and LayerCount, and gives nine FlexGrid controls one shared look: borderless, no
' sorting, no highlight, one context menu. Six of these grids are editable (Daten0-2 and
' Konstanten0-2), and three are read-only lists (List1, List20, List21). The Deviations and
' EdgeValues arrays are then filled with fixed values before the chart is styled, helper state is
' reset and Beispiel(1) runs. Menus, tabs, labels, text boxes and grids are then rescaled to
' UiDefaults.Scale10, grid layouts are initialized and the diagram is built. Key handlers for the
' editable grids are attached last.
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports Geometry


Namespace PMT
Partial Public Class DiagramForm
    Inherits Form


    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim col, i, j, k As Integer

        ' UiDefaults is shared state, and its current form name is set to empty at the start of
        ' every load of this form.
        UiDefaults.CurrentFormName = ""
        ' Centering runs first, so when StartMaximized is set the maximized state wins and the
        ' centered bounds only matter after the window is restored.
        CenterForm(Me)
        If UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
        ' With KeyPreview on, the form sees key events before the focused control does.
        Me.KeyPreview = True
        ' Format with an empty format string shows ItemLimit and LayerCount in their default
        ' numeric text form.
        PerBox.Text = Format(ItemLimit, "")
        ProdBox.Text = Format(LayerCount, "")

        With Daten0
            ' Daten0 is forced to seven columns, while Daten1 and Daten2 keep whatever
            ' column count they already have.
            .Cols.Count = 7
            ' Zero fixed rows and columns removes the header row and column, so every cell is a
            ' data cell.
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            For col = 0 To .Cols.Count - 1
                .Cols(col).TextAlign = TextAlignEnum.CenterCenter
                .Cols(col).TextAlignFixed = TextAlignEnum.CenterCenter
                ' Each column gets an equal share of the client width, rounded by CInt. A
                ' 700-pixel grid gives 100 per column; a 705-pixel grid gives 100.71, rounded to
                ' 101, so the seven columns total 707 and slightly overrun the client area.
                .Cols(col).Width = CInt(.ClientSize.Width / .Cols.Count)
            Next
            ' The control border needs the fully qualified Util.BaseControls enum, because the
            ' unqualified BorderStyleEnum on the following lines resolves through the import to
            ' the cell-border enum used by styles.
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            ' The in-cell editor is coloured GreenYellow so the cell being typed into stands out.
            .Styles.Editor.BackColor = Color.GreenYellow
            ' With no sorting and no highlight, clicking a column does not reorder rows and a
            ' selected cell keeps its normal colours.
            .AllowSorting = AllowSortingEnum.None
            .HighLight = HighLightEnum.Never
            .ContextMenuStrip = ContextMenuStrip1
        End With

        ' This repeats the Daten0 setup, except that the column count is left as it is.
        With Daten1
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            For col = 0 To .Cols.Count - 1
                .Cols(col).TextAlign = TextAlignEnum.CenterCenter
                .Cols(col).TextAlignFixed = TextAlignEnum.CenterCenter
                ' The width share uses Daten1's existing column count; if that count were zero the
                ' loop body would not run, so no division by zero is reached.
                .Cols(col).Width = CInt(.ClientSize.Width / .Cols.Count)
            Next
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow
            .AllowSorting = AllowSortingEnum.None
            .HighLight = HighLightEnum.Never
            .ContextMenuStrip = ContextMenuStrip1
            ' EndGridUpdate is called only after all of this grid's styling has been applied.
            EndGridUpdate(Daten1)
        End With

        With Daten2
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            For col = 0 To .Cols.Count - 1
                .Cols(col).TextAlign = TextAlignEnum.CenterCenter
                .Cols(col).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(col).Width = CInt(.ClientSize.Width / .Cols.Count)
            Next
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow
            .AllowSorting = AllowSortingEnum.None
            .HighLight = HighLightEnum.Never
            .ContextMenuStrip = ContextMenuStrip1
            EndGridUpdate(Daten2)
        End With

        With Konstanten0
            .Cols.Count = 4
            .Cols.Fixed = 0
            .Rows.Fixed = 0
            .Cols(3).TextAlign = TextAlignEnum.LeftCenter
            ' Column 0 gets zero width, which keeps it in the grid but hides it from view.
            .Cols(0).Width = 0
            ' Columns 1 to 3 share the client width 20/55/25 percent, which adds up to the full
            ' width. For a 400-pixel grid that is 80, 220 and 100 pixels.
            .Cols(1).Width = CInt(.ClientSize.Width * 0.2)
            .Cols(2).Width = CInt(.ClientSize.Width * 0.55)
            .Cols(3).Width = CInt(.ClientSize.Width * 0.25)
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow
            .AllowSorting = AllowSortingEnum.None
            .HighLight = HighLightEnum.Never
            ' Spill merging lets long text run on into empty neighbouring cells instead of being
            ' cut off at the cell edge.
            .AllowMerging = AllowMergingEnum.Spill
            .ContextMenuStrip = ContextMenuStrip1
        End With

        ' Konstanten1 and Konstanten2 get exactly the same four-column layout as Konstanten0.
        With Konstanten1
            .Cols.Count = 4
            .Cols.Fixed = 0
            .Rows.Fixed = 0
            .Cols(3).TextAlign = TextAlignEnum.LeftCenter
            .Cols(0).Width = 0
            .Cols(1).Width = CInt(.ClientSize.Width * 0.2)
            .Cols(2).Width = CInt(.ClientSize.Width * 0.55)
            .Cols(3).Width = CInt(.ClientSize.Width * 0.25)
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow
            .AllowSorting = AllowSortingEnum.None
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Spill
            .ContextMenuStrip = ContextMenuStrip1
        End With

        With Konstanten2
            .Cols.Count = 4
            .Cols.Fixed = 0
            .Rows.Fixed = 0
            .Cols(3).TextAlign = TextAlignEnum.LeftCenter
            .Cols(0).Width = 0
            .Cols(1).Width = CInt(.ClientSize.Width * 0.2)
            .Cols(2).Width = CInt(.ClientSize.Width * 0.55)
            .Cols(3).Width = CInt(.ClientSize.Width * 0.25)
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow
            .AllowSorting = AllowSortingEnum.None
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Spill
            .ContextMenuStrip = ContextMenuStrip1
        End With

        ' List1 is read-only and has one column spanning the whole client width, with text aligned
        ' left.
        With List1
            .AllowEditing = False
            .Cols.Count = 1
            .Cols.Fixed = 0
            .Rows.Fixed = 0
            .Cols(0).Width = .ClientSize.Width
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            For col = 0 To .Cols.Count - 1
                .Cols(col).Width = CInt(.ClientSize.Width / .Cols.Count)
            Next
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow
            .AllowSorting = AllowSortingEnum.None
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Spill
            .ContextMenuStrip = ContextMenuStrip1
        End With

        ' List20 and List21 are read-only and have four equal columns.
        With List20
            .AllowSorting = AllowSortingEnum.None
            .AllowEditing = False
            .Cols.Count = 4
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            For col = 0 To .Cols.Count - 1
                .Cols(col).Width = CInt(.ClientSize.Width / .Cols.Count)
            Next
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow
            .AllowSorting = AllowSortingEnum.None
            .HighLight = HighLightEnum.Never
            .ContextMenuStrip = ContextMenuStrip1
            ' Word wrap in the normal style lets long text break onto further lines within a cell.
            .Styles.Normal.WordWrap = True
        End With

        With List21
            .AllowSorting = AllowSortingEnum.None
            .AllowEditing = False
            .Cols.Count = 4
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            For col = 0 To .Cols.Count - 1
                .Cols(col).Width = CInt(.ClientSize.Width / .Cols.Count)
            Next
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow
            .AllowSorting = AllowSortingEnum.None
            .HighLight = HighLightEnum.Never
            .ContextMenuStrip = ContextMenuStrip1
            .Styles.Normal.WordWrap = True
        End With

        ' Only indices 1 to 3 and 1 to 24 are filled, so any zero index in either dimension keeps
        ' whatever value it already had.
        For i = 1 To 3
            For j = 1 To 24
                Deviations(i, j) = 999
            Next
        Next

        ' EdgeValues is filled the same way over indices 1 to 2 and 1 to 24.
        For k = 1 To 2
            For j = 1 To 24
                EdgeValues(k, j) = 99999
            Next
        Next

        ' These three calls run after the grids are styled, but before the fonts are rescaled and
        ' before InitializeGridLayouts.
        ApplyFlexChartStyle(FlexChart1)
        ResetHelperState()
        Beispiel(1)

        With MenuStrip1
            ' Font size cannot be changed on an existing Font, so a new one is built with the same
            ' name, style and unit and the size from UiDefaults.Scale10; AutoSize lets the menu
            ' grow to fit it.
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        With MenuStrip1
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        ' Controls lists only direct children, so only the labels and text boxes placed directly
        ' in TableLayoutPanel1 are rescaled; anything inside nested containers is skipped.
        For Each ctrl As Control In TableLayoutPanel1.Controls
            If TypeOf ctrl Is Label Then
                With ctrl
                    .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf ctrl Is TextBox Then
                With ctrl
                    .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
        Next

        ' Each tab control gets the same scaled font so its tab headers match the rest of the
        ' form.
        With TabControl1
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With TabControl2
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With TabControl3
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With Label1
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With

        ' Grid fonts are replaced after the column widths were set, so those widths came from
        ' client sizes at load and do not depend on the new font size.
        With Daten0
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With Daten1
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With Daten2
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With Konstanten0
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With Konstanten1
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With Konstanten2
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With List1
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With List20
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With List21
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With

        ' Both arguments are passed as Nothing. Layouts are set up only after all fonts are
        ' scaled, and the diagram is built after that.
        InitializeGridLayouts(Nothing, Nothing)
        BuildDiagram()

        ' Load fires once per form, so each of the six editable grids gets one NumeinFG handler
        ' for its KeyPressEdit event, attached only after all setup calls have run.
        AddHandler Daten0.KeyPressEdit, AddressOf NumeinFG
        AddHandler Daten1.KeyPressEdit, AddressOf NumeinFG
        AddHandler Daten2.KeyPressEdit, AddressOf NumeinFG
        AddHandler Konstanten0.KeyPressEdit, AddressOf NumeinFG
        AddHandler Konstanten1.KeyPressEdit, AddressOf NumeinFG
        AddHandler Konstanten2.KeyPressEdit, AddressOf NumeinFG
    End Sub

End Class
End Namespace
