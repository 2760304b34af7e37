' Sets up the CONWIP form when it loads. It resets the current index, loads example 1, configures
' the two FlexGrid grids (glsys and List1), scales the fonts of the menu, tabs, labels, text boxes
' and button, and sizes the grid columns. Last, it wires two key filters: NumeinFG screens keys
' typed into glsys cells, and Numein screens keys in the text boxes of TableLayoutPanel1. Each
' filter clears its ErrorProvider message, then sets it again and swallows the key when the
' character is not allowed.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Helpers
Imports Localization

Namespace PMT
Partial Public Class CONWIP
    Inherits Form

    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim ctrl As Control
        Dim rangeTypeFG As CellRange
        Dim rangeType As CellRange

        InvokeWindowHelper(Me)
        UiDefaults.CurrentFormName = ""
        If UiDefaults.StartMaximized = True Then
            Me.WindowState = FormWindowState.Maximized
        End If
        Me.KeyPreview = True
        ' The index is reset to 0 before LoadExample(1) runs.
        _currentIndex = 0
        LoadExample(1)

        With Me.glsys
            .Cols.Count = 5
            .Cols.Fixed = 0
            ' With no fixed rows, row 0 is an ordinary row, and the style set on its range below
            ' marks it as a header.
            .Rows.Fixed = 0

            For i = 0 To .Cols.Count - 1
                .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .BorderStyle = UiDefaults.DefaultBorderStyle
            With .Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Spill
            .AllowSorting = AllowSortingEnum.None
            .ContextMenuStrip = Me.ContextMenuStrip1

            ' The range covers row 0 across all five columns, and StyleNew gives it its own style,
            ' so the accent colour and blue text affect only that row.
            rangeTypeFG = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            rangeTypeFG.StyleNew.BackColor = FlexGridHelpers.AccentColor
            rangeTypeFG.StyleNew.ForeColor = Color.Blue
        End With

        With Me.List1
            .Cols.Count = 5
            .Rows.Count = 1
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            ' List1 has a single row, and its first cell takes the header text from
            ' SharedState.ListHeader.
            Me.List1(0, 0) = SharedState.ListHeader

            rangeType = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            rangeType.StyleNew.BackColor = FlexGridHelpers.AccentColor
            rangeType.StyleNew.ForeColor = Color.Blue

            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter
            .BorderStyle = UiDefaults.DefaultBorderStyle
            With .Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Spill
            .AllowSorting = AllowSortingEnum.None
            .AllowEditing = False

            ' Only the first two of the five columns are sized, splitting the client width 80/20:
            ' a width of 500 gives 400 and 100, and columns 2 to 4 keep their current widths.
            .Cols(0).Width = CInt(.ClientSize.Width * 0.8)
            .Cols(1).Width = CInt(.ClientSize.Width * 0.2)
            .ContextMenuStrip = Me.ContextMenuStrip1
        End With

        With Me.glsys
            ' Column 0 is fixed at 150 and the other four share the rest equally, so a client
            ' width of 750 gives (750 − 150) / 4 = 150 each.
            .Cols(0).Width = 150
            For i = 1 To .Cols.Count - 1
                .Cols(i).Width = CInt((.ClientSize.Width - .Cols(0).Width) / (.Cols.Count - 1))
            Next
        End With

        Me.FlexChart1.Refresh()

        With Me.MenuStrip1
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        With Me.TabControl1
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With

        ' Only controls placed directly in TableLayoutPanel1 are visited, so labels and text boxes
        ' nested in other containers keep their fonts.
        For Each ctrl In Me.TableLayoutPanel1.Controls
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

        With Me.Button1
            .Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        ' This runs after the fonts and widths above are set, and it is called with no sender or
        ' event arguments.
        ResizeGridColumns(Nothing, Nothing)

        AddHandler Me.glsys.KeyPressEdit, AddressOf NumeinFG

        ' The same direct-children rule applies: only text boxes placed straight in
        ' TableLayoutPanel1 get the Numein filter.
        For Each ctrl In Me.TableLayoutPanel1.Controls
            If TypeOf ctrl Is TextBox Then
                AddHandler ctrl.KeyPress, AddressOf Numein
            End If
        Next
    End Sub
#Region "focusingrid"

    Public Sub NumeinFG(sender As Object, e As KeyPressEditEventArgs)
        ' Clearing first removes any earlier message as soon as an allowed key is typed.
        Me.ErrorProvider1.SetError(Me.glsys.Editor, "")

        ' And binds tighter than Or, so digits and control keys always pass. The
        ' UiDefaults.DefaultValue character passes only while the editor text doesn't contain it
        ' yet, so a second one is rejected.
        If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or CStr(e.KeyChar) = UiDefaults.DefaultValue And Me.glsys.Editor.Text.IndexOf(UiDefaults.DefaultValue) = -1 Then
        Else
            Me.ErrorProvider1.SetError(Me.glsys.Editor, SharedState.OkOnly2)
            ' Setting Handled keeps the character out of the editor.
            e.Handled = True
        End If
    End Sub


    Public Sub Numein(sender As Object, e As KeyPressEventArgs)
        Me.ErrorProvider1.SetError(CType(sender, Control), "")

        ' Only digits and control keys such as backspace pass, and unlike NumeinFG no other
        ' character is allowed.
        If Char.IsDigit(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            Me.ErrorProvider1.SetError(CType(sender, Control), SharedState.NumericMessage)
            e.Handled = True
        End If
    End Sub

#End Region

End Class
End Namespace
