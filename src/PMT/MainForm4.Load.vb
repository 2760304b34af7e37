' Sets up the form on load and keeps digit-only input in the value grid. The Load handler first
' processes the form's flow control, then sets the caption and window state. It then styles three
' FlexGrids: list2 and ergeb are read-only, and glsys is left editable. After that it loads
' example 0, rescales fonts to Geometry.UiDefaults.Scale10 and wires key handling. NumeinFG is
' attached to glsys's KeyPressEdit, and Numein has the KeyPress signature. Both handlers clear the
' ErrorProvider message on every key before deciding whether to reject it.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class MainForm4
    Inherits System.Windows.Forms.Form

    Dim _activeIndex As Integer

    Private Sub InitializeGrids(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ctl As Control

        ProcessFlowControl(Me)
        Geometry.UiDefaults.CurrentCaption = ResolveLocalizedText(268492)
        If Geometry.UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
        Me.KeyPreview = True
        MIPanschalten()
        ' The counters are set to 10 while glsys itself is sized to 20 by 20, so the grid has more
        ' cells than these counts.
        TotalColumnCount = 10
        TotalRowCount = 10
        glsys.Cols.Count = 20
        glsys.Rows.Count = 20
        _activeIndex = 0
        HasErrors = False
        _currentRow = 0
        AddFlow1.ContextMenuStrip = AddflowContextMenuStrip

        With list2
            ' list2 starts empty with no fixed rows, and its first column is stretched to the
            ' client width, so that column fills the visible area.
            .Rows.Count = 0
            .Rows.Fixed = 0
            .Cols(0).Width = .ClientSize.Width
            For _columnIndex2 = 0 To .Cols.Count - 1
                .Cols(_columnIndex2).TextAlign = TextAlignEnum.LeftCenter
                .Cols(_columnIndex2).TextAlignFixed = TextAlignEnum.LeftCenter
            Next
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            With .Styles
                .Normal.Border.Style = BorderStyleEnum.None
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                ' The same green-yellow editor colour is used on all three grids, so the cell
                ' being edited looks alike everywhere.
                .Editor.BackColor = Color.GreenYellow
            End With
            .HighLight = HighLightEnum.Never
            ' Spill lets long text run into empty neighbouring cells, which matters here because
            ' only the first column is widened.
            .AllowMerging = AllowMergingEnum.Spill
            .AllowEditing = False
            .AllowSorting = AllowSortingEnum.None
            .ContextMenuStrip = FlexgridContextMenuStrip
        End With

        ' Unlike list2 and ergeb, glsys keeps editing enabled and uses no merging, so each cell
        ' stays separately editable.
        With glsys
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            With .Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.None
            .AllowSorting = AllowSortingEnum.None
            .ContextMenuStrip = FlexgridContextMenuStrip
        End With

        With ergeb
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            With .Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Spill
            .AllowEditing = False
            .AllowSorting = AllowSortingEnum.None
            .ContextMenuStrip = FlexgridContextMenuStrip
        End With

        ' The example is loaded after the grids are styled but before their fonts are rescaled
        ' below.
        LoadExample(0)

        With MenuStrip1
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        C1Sizer1.SplitterWidth = 8

        ' Only direct children of TableLayoutPanel1 that are labels or text boxes get the new size.
        ' Nested controls keep their font.
        For Each ctl In TableLayoutPanel1.Controls
            If TypeOf ctl Is Label Then
                With ctl
                    .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf ctl Is TextBox Then
                With ctl
                    .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
        Next

        With glsys
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With ergeb
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With list2
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With

        With Button1
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        ' AutoSize on a Button grows to fit its text but by default does not shrink, so 120 by 30
        ' acts as a minimum size.
        With Button1
            .UseVisualStyleBackColor = False
            .FlatStyle = FlatStyle.Flat
            .FlatAppearance.BorderSize = 1
            .FlatAppearance.BorderColor = CType(Geometry.UiDefaults.ButtonBorderColor, Color)
            .BackColor = CType(Geometry.UiDefaults.ButtonBackColor, Color)
            .Width = 120
            .Height = 30
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
            AddHandler .MouseEnter, AddressOf Helpers.FlexGridHelpers.ButtonMouseEnter
            AddHandler .MouseLeave, AddressOf Helpers.FlexGridHelpers.ButtonMouseLeave
        End With

        ' From here on, each key typed into a glsys cell editor passes through NumeinFG.
        AddHandler glsys.KeyPressEdit, AddressOf NumeinFG

        ' Row 0 is set fixed and then not fixed, so it ends up resizable.
        C1Sizer1.Grid.Rows(0).IsFixedSize = True
        C1Sizer1.Grid.Rows(0).IsFixedSize = False
    End Sub

    Public Sub NumeinFG(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)

        ' The message is cleared first, so a valid key removes an error left by an earlier
        ' rejected one.
        ErrorProvider1.SetError(glsys.Editor, "")
        ' Row 0 and column 0 are not checked and accept any key, even though glsys has no
        ' fixed rows or columns.
        If e.Col > 0 And e.Row > 0 Then
            If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
                ErrorProvider1.SetError(glsys.Editor, Localization.SharedState.DigitsOnlyText)
                e.Handled = True
            End If
        End If

    End Sub
    Public Sub Numein(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ErrorProvider1.SetError(CType(sender, Control), "")
        ' A key passes if it is a digit, a control key, or equal to
        ' Geometry.UiDefaults.DefaultValue when a late-bound call returns -1. That call reads a
        ' member of sender and then calls a member on the result, with both member names from
        ' ResolveLocalizedText. Because Or does not short-circuit, the CallByName calls run on
        ' every key, digits included.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And CallByName(CallByName(sender, ResolveLocalizedText(2510), CallType.Get), ResolveLocalizedText(2522), CallType.Get, Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If

    End Sub

End Class
End Namespace
