' Sets up the form when it loads. It passes the form to ForwardToProxy, clears the current view,
' loads example 1, then configures the two grids FG1 and FG and applies the configured font size
' to the menu, tabs and layout panel. It then attaches keystroke filters so that text boxes in
' TableLayoutPanel1 and the cell editors of both grids take only digits, control keys and a single
' Geometry.UiDefaults.DefaultValue character. All three filter methods apply the same rule and
' report a rejected key through ErrorProvider1, clearing that message on every keystroke.
' _startIndex is set to 1 only as the final step.
Namespace PMT
Partial Class StaticUncertaintyRollend
    Inherits System.Windows.Forms.Form


    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ctrl As Control
        Dim i As Int32

        ForwardToProxy(Me)
        Geometry.UiDefaults.CurrentView = ""

        If Geometry.UiDefaults.MaximizeOnStart Then
            Me.WindowState = FormWindowState.Maximized
        End If

        ' With KeyPreview on, the form receives key events before the focused control does.
        Me.KeyPreview = True
        Me.ToolStripStatusLabel1.Text = Nothing
        LoadExample(1)
        Me.Button1.Text = "" & Localization.SharedState.CalculateCaption
        ' The status text is cleared again after LoadExample(1) has run, and the strip is
        ' repainted at once so the hidden progress bar takes effect immediately.
        Me.ToolStripStatusLabel1.Text = Nothing
        Me.ToolStripProgressBar1.Visible = False
        Me.StatusStrip1.Refresh()

        With Me.FG1
            .Cols.Count = 7
            .Cols.Fixed = 0
            .Rows.Fixed = 0
            .AutoClipboard = True
            .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D

            With .Styles
                .EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
                .Fixed.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = SystemColors.Highlight
            End With

            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Spill
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            .AllowEditing = True
            .ContextMenuStrip = Me.ContextMenuStrip1

            ' Column 0 keeps its default width and stays right-aligned. Columns 1 to 6 share the
            ' client width equally: for example, 600 px / 6 = 100 px each, with CInt rounding any
            ' fraction.
            For i = 1 To .Cols.Count - 1
                .Cols(i).Width = CInt(.ClientSize.Width / (.Cols.Count - 1))
                .Cols(i).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            Next
        End With

        With Me.FG
            .Cols.Count = 11
            .Cols.Fixed = 0
            .Rows.Fixed = 0
            .AutoClipboard = True
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D

            With .Styles
                .EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
                .Fixed.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = SystemColors.Highlight
            End With

            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Spill
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            .AllowEditing = True
            .ContextMenuStrip = Me.ContextMenuStrip1

            ' Unlike FG1, all 11 columns share the width here: for example, 550 px / 11 = 50 px
            ' each.
            For i = 0 To .Cols.Count - 1
                .Cols(i).Width = CInt(.ClientSize.Width / .Cols.Count)
                .Cols(i).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(i).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom
            Next
        End With

        Me.CvBox.Anchor = AnchorStyles.Right

        With Me.MenuStrip1
            ' A Font cannot be resized in place, so a new one is built that keeps the name, style
            ' and unit and takes only the size from UiDefaults.FontSize.
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.FontSize, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        With Me.TabControlMainStep
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.FontSize, .Font.Style, .Font.Unit)
        End With

        ' Only the direct children of TableLayoutPanel1 are visited, and only labels and text
        ' boxes are resized.
        For Each ctrl In Me.TableLayoutPanel1.Controls
            If TypeOf ctrl Is Label Then
                With ctrl
                    .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.FontSize, .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf ctrl Is TextBox Then
                With ctrl
                    .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.FontSize, .Font.Style, .Font.Unit)
                End With
            End If
        Next

        ResizeGridColumns(Nothing, Nothing)

        ' Each grid gets its own filter because each one checks the text of its own grid's Editor
        ' rather than the sender.
        AddHandler Me.FG.KeyPressEdit, AddressOf NumeinFG
        AddHandler Me.FG1.KeyPressEdit, AddressOf NumeinFG1

        'Handling for RTB User Input of Characters
        For Each ctrl In Me.TableLayoutPanel1.Controls
            ' Every text box in the panel except the one named cbpath1 is limited to numeric
            ' input.
            If TypeOf ctrl Is TextBox And Not ctrl.Name = "cbpath1" Then
                AddHandler CType(ctrl, TextBox).KeyPress, AddressOf Numein
            End If
        Next

        _startIndex = 1
    End Sub

    ''' <summary>
    ''' Filters a keystroke in a text box. The error is cleared first, so a message from an earlier
    ''' rejected key disappears as soon as a valid key is typed.
    ''' </summary>
    Public Sub Numein(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        'Only numeric input
        Me.ErrorProvider1.SetError(CType(sender, Control), "")

        ' A key is accepted if it is a digit, a control key such as Backspace, or the DefaultValue
        ' character when the text does not already contain it. For example, if the box holds "12"
        ' plus that character, typing it again is rejected and flagged, while "5" is accepted. Any
        ' other character is blocked by setting Handled.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And sender.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            Me.ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the same rule as Numein to FG's cell editor. The error is attached to the editor,
    ''' and the existing text is read from the editor.
    ''' </summary>
    Public Sub NumeinFG(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        Me.ErrorProvider1.SetError(Me.FG.Editor, "")

        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And Me.FG.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            Me.ErrorProvider1.SetError(Me.FG.Editor, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the same rule to FG1's cell editor, with the error and the text check both tied to
    ''' that editor.
    ''' </summary>
    Public Sub NumeinFG1(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        Me.ErrorProvider1.SetError(Me.FG1.Editor, "")

        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And Me.FG1.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            Me.ErrorProvider1.SetError(Me.FG1.Editor, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub
End Class
End Namespace
