' Prepares the editor window when it loads and filters what may be typed into the Glsys grid's
' cell editor. The load handler configures Glsys as a six-column grid with no fixed rows or
' columns, and List1 as a read-only two-column list with a colored header in row 0. Column widths
' come from each grid's current client width. Fonts are rebuilt at the shared Scale10 size, then
' ResizeGridColumns runs once, and only after that is NumeinFG attached to Glsys.KeyPressEdit.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class GridEditorForm
    Inherits Form


    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim col As Integer
        Dim ctl As Control
        Dim headerRange As CellRange

        ForwardToHost(Me)
        Geometry.UiDefaults.ActiveFormName = ""
        If Geometry.UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
        Me.KeyPreview = True
        SelectedIndex = -1
        LoadExample(1)

        With Glsys
            ' With zero fixed rows and columns, every cell including row 0 is ordinary data,
            ' though TextAlignFixed is still set to centered.
            .Cols.Fixed = 0
            .Rows.Fixed = 0
            .Cols.Count = 6
            For col = 0 To .Cols.Count - 1
                .Cols(col).TextAlign = TextAlignEnum.CenterCenter
                .Cols(col).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            With .Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .HighLight = HighLightEnum.Never
            ' Spill merging lets long text flow into empty neighboring cells.
            .AllowMerging = AllowMergingEnum.Spill
            .AllowSorting = AllowSortingEnum.None
            .ContextMenuStrip = ContextMenuStrip1
        End With

        With List1
            .Cols.Count = 2
            .Cols.Fixed = 0
            .Rows.Fixed = 0
            .Clear()
            ' The header goes into ordinary row 0 because Rows.Fixed is 0, and StyleNew styles
            ' just that row's two cells instead of the grid-wide Normal style.
            List1(0, 0) = Localization.SharedState.ListHeader
            headerRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            headerRange.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            headerRange.StyleNew.ForeColor = Color.Blue
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter
            ' Column 1 takes the width left after the 600-pixel first column, so a 1000-pixel
            ' client width gives it 400.
            .Cols(0).Width = 600
            .Cols(1).Width = .ClientSize.Width - 600
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
            With .Styles
                .Normal.Border.Style = Geometry.UiDefaults.HeaderBorderStyle
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Spill
            .AllowSorting = AllowSortingEnum.None
            .AllowEditing = False
            .ContextMenuStrip = ContextMenuStrip1
        End With

        With Glsys
            ' Column 0 is 150 wide and the other five columns split the rest. With a 900-pixel
            ' client width each gets CInt(750 / 5) = 150, and CInt rounds a share such as 150.2 to
            ' an integer.
            .Cols(0).Width = 150
            For col = 1 To .Cols.Count - 1
                .Cols(col).Width = CInt((.ClientSize.Width - .Cols(0).Width) / (.Cols.Count - 1))
            Next
        End With

        ForwardToOtherHost(FlexChart1)

        With MenuStrip1
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        ' Only direct children of TableLayoutPanel1 are visited. Each Label or TextBox gets a font
        ' with the same name, style and unit but Scale10 as its size.
        For Each ctl In TableLayoutPanel1.Controls
            If TypeOf ctl Is Windows.Forms.Label Then
                With ctl
                    .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf ctl Is Windows.Forms.TextBox Then
                With ctl
                    .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
        Next

        With TabControl1
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With Button1
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        ' Called directly, with no sender or event data.
        ResizeGridColumns(Nothing, Nothing)
        AddHandler Glsys.KeyPressEdit, AddressOf NumeinFG
    End Sub

    ''' <summary>
    ''' Accepts digits, control characters such as Backspace, and the
    ''' Geometry.UiDefaults.DefaultValue character only while the editor text does not already
    ''' contain it.
    ''' </summary>
    Public Sub NumeinFG(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        ' Any earlier error mark is cleared first, so it disappears as soon as an allowed key is
        ' typed.
        SetControlError(GetErrorProvider(Me), Glsys.Editor, "")
        ' With editor text 12, one DefaultValue character is accepted, and a second fails the
        ' IndexOf check and falls into Else.
        If (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) _
            Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And Glsys.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
        Else
            SetControlError(GetErrorProvider(Me), Glsys.Editor, Localization.SharedState.OkOnly2)
            ' Setting Handled drops the rejected key so it never reaches the editor text, while
            ' the error stays shown.
            e.Handled = True
        End If

    End Sub

End Class
End Namespace
