' Prepares the form when it loads and then filters what users can type into its number fields.
' Load first resets screen state and loads example 1. It then styles the glSystem and StationList
' grids the same way, sizes their columns from their client width, and sets the fonts of the menu,
' panel labels and text boxes, grids, tabs and button to Geometry.UiDefaults.Scale10. Last, it
' attaches NumeinFG to grid cell editing and Numein to the panel's text boxes. Both filters clear
' the ErrorProvider message on each keystroke and set it again when they reject a key.
Imports Microsoft.VisualBasic
Imports System
Imports System.Management
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class KANBAN
    Inherits Form


    Private Sub KANBAN_Load(ByVal a As Object, ByVal b As EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim c As Control
        Dim gr, grStation As CellRange

        ReleaseResource(Me)
        Geometry.UiDefaults.CurrentScreen = ""
        If Geometry.UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
        Me.KeyPreview = True
        ' This is set before LoadExample(1) runs, so any read of it during that call sees -1.
        _activeIndex = -1
        LoadExample(1)

        With glSystem
            .Rows.DefaultSize = -1
            .Cols.Count = 7
            .Cols.Fixed = 0
            .Rows.Fixed = 0
            For i = 0 To .Cols.Count - 1
                .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Spill
            .AllowSorting = AllowSortingEnum.None
            .ContextMenuStrip = ContextMenuStrip1
            ' Row 0 is an ordinary row because Rows.Fixed is 0, so it gets header colouring
            ' through its own style across all 7 columns.
            gr = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            gr.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            gr.StyleNew.ForeColor = Color.Blue
        End With

        With StationList
            .Rows.DefaultSize = -1
            .Cols.Count = 4
            .Cols.Fixed = 0
            .Rows.Count = 1
            .Rows.Fixed = 0
            ' With one row and Spill merging, the header text can run into the empty cells to its
            ' right.
            StationList(0, 0) = Localization.SharedState.StationHeader
            grStation = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            grStation.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            grStation.StyleNew.ForeColor = Color.Blue
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Spill
            .AllowSorting = AllowSortingEnum.None
            .AllowEditing = False
            ' The widths come from the client width at load and are not recomputed here. For
            ' example, a width of 300 gives 240 and 60, and columns 2 and 3 keep their default
            ' width.
            .Cols(0).Width = CInt(.ClientSize.Width * 0.8)
            .Cols(1).Width = CInt(.ClientSize.Width * 0.2)
            .ContextMenuStrip = ContextMenuStrip1
        End With

        With glSystem
            ' The other six columns share what is left. For example, a client width of 750 gives
            ' (750 - 150) / 6 = 100 each, with CInt rounding any fraction.
            .Cols(0).Width = 150
            For i = 1 To .Cols.Count - 1
                .Cols(i).Width = CInt((.ClientSize.Width - .Cols(0).Width) / (.Cols.Count - 1))
            Next
        End With

        InvokeCompatAction(FlexChart1)
        InvokeCompatAction(FlexChart2)
        ' These are set after LoadExample(1), so they overwrite whatever that call left in them.
        RowIndex = 0
        DirtyFlag = False

        With MenuStrip1
            ' Only the size changes; the family, style and unit are kept from the current font.
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        ' The loop covers only direct children of TableLayoutPanel1, so controls nested in inner
        ' containers keep their fonts.
        For Each c In TableLayoutPanel1.Controls
            If TypeOf c Is Label Then
                With c
                    .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If

            If TypeOf c Is TextBox Then
                With c
                    .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
        Next

        With glSystem
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With StationList
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With TabControl1
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With Button1
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        ' This runs after all font changes.
        AutoSizeColumns(Nothing, Nothing)

        AddHandler glSystem.KeyPressEdit, AddressOf NumeinFG

        For Each c In TableLayoutPanel1.Controls
            If TypeOf c Is TextBox Then

                ' Text boxes get the stricter filter, which has no DefaultValue exception.
                AddHandler c.KeyPress, AddressOf Numein

            End If
        Next

    End Sub

    Public Sub NumeinFG(sender As Object, e As KeyPressEditEventArgs)

        ' The message is cleared first so that an earlier error disappears on the next accepted
        ' key.
        ErrorProvider1.SetError(glSystem.Editor, "")
        ' The DefaultValue character is accepted only while the editor text does not contain it
        ' yet, so at most one can be typed. A second one is rejected.
        If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And glSystem.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1) Then
        Else
            ErrorProvider1.SetError(glSystem.Editor, Localization.SharedState.OkOnly2)
            ' Handled = True drops the key so it never reaches the editor.
            e.Handled = True
        End If

    End Sub

    Public Sub Numein(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        ErrorProvider1.SetError(CType(sender, Control), "")
        If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            ' The sender is cast to Control, so this handler fits only controls, as it is wired in
            ' Load.
            ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.DigitsOnly)
            e.Handled = True
        End If
    End Sub


End Class

End Namespace
