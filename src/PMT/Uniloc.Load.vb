' Prepares the form when it loads and lets the user resize the grid font from the keyboard. On
' load it styles the List1 grid and writes the title into its first cell. It then loads example 1
' and sets the menu, labels, text boxes, grid and Button1 to the Scale10 font size. It attaches
' Numein and TextLostFocus to each text box directly inside the two table panels, styles Button1
' and finally runs OnFormResize. The two menu items reload the grid with example 1 or example 2.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class Uniloc
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Reacts only when showHelpHints is set. "+" or "#" multiplies List1's font size by 1.1 and
    ''' "-" or "'" divides it by 1.1, so 10 becomes 11 and then returns to 10. Setting e.Handled
    ''' stops the keystroke from being processed further.
    ''' </summary>
    Private Sub GridFontKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim fontsize As Single
        Dim tg As C1.Win.C1FlexGrid.C1FlexGrid
        Dim oTextBox As C1.Win.C1FlexGrid.C1FlexGrid

        ' Chr(27) is Escape, which never changes the font.
        If e.KeyChar = Chr(27) Then Exit Sub
        If Not Geometry.UiDefaults.showHelpHints Then Exit Sub

        Select Case e.KeyChar
            Case "+"c, "#"c
                tg = Me.List1
                fontsize = tg.Font.Size
                fontsize = (fontsize * 1.1)
                ' A Font cannot be altered in place, so a new one is built that keeps the name,
                ' style and unit and changes only the size.
                tg.Font = New System.Drawing.Font(tg.Font.Name, fontsize, tg.Font.Style, tg.Font.Unit)
                e.Handled = True
                tg = Nothing

            Case "-"c, "'"c
                oTextBox = Me.List1
                fontsize = oTextBox.Font.Size
                fontsize = (fontsize / 1.1)
                oTextBox.Font = New System.Drawing.Font(oTextBox.Font.Name, fontsize, oTextBox.Font.Style, oTextBox.Font.Unit)
                e.Handled = True
                oTextBox = Nothing

        End Select
    End Sub

    Private Sub ApplyInitialStyling(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ctrTbl As System.Windows.Forms.Control
        Dim C As System.Windows.Forms.Control
        Dim flex As C1.Win.C1FlexGrid.C1FlexGrid
        Dim fr As C1.Win.C1FlexGrid.CellRange
        Dim menu As System.Windows.Forms.MenuStrip
        Dim ctrL1 As System.Windows.Forms.Control
        Dim ctrT1 As System.Windows.Forms.Control
        Dim ctrL3 As System.Windows.Forms.Control
        Dim ctrT3 As System.Windows.Forms.Control
        Dim ctrF As C1.Win.C1FlexGrid.C1FlexGrid
        Dim btnDefault As Button
        Dim btnStyled As Button

        ReleaseResource(Me)
        Geometry.UiDefaults.CurrentTitle = ""

        If Geometry.UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
        ' KeyPreview lets GridFontKeyPress see keys typed into child controls, and AcceptButton
        ' makes Enter click Button1.
        Me.KeyPreview = True
        Me.AcceptButton = Me.Button1

        flex = Me.List1
        flex.AllowMerging = AllowMergingEnum.Spill
        ' With no fixed rows or columns, row 0 is an ordinary editable row; the cell range below
        ' styles it as a heading.
        flex.Cols.Count = 3
        flex.Cols.Fixed = 0
        flex.Rows.Fixed = 0
        With flex.Styles
            .Normal.Border.Style = BorderStyleEnum.None
            .EmptyArea.Border.Style = BorderStyleEnum.None
            .Fixed.Border.Style = BorderStyleEnum.Flat
            .EmptyArea.BackColor = SystemColors.Window
            .Editor.BackColor = Color.GreenYellow
        End With
        flex.AllowEditing = True
        flex.AllowSorting = AllowSortingEnum.None
        flex.BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
        flex.HighLight = HighLightEnum.Never
        flex.AllowMerging = AllowMergingEnum.Spill
        flex.ContextMenuStrip = Me.ContextMenuStrip1

        ' This covers row 0 from column 0 to column 2. Together with Spill merging, a long title
        ' can spill into the empty cells next to it.
        fr = Me.List1.GetCellRange(0, 0, 0, Me.List1.Cols.Count - 1)
        fr.StyleNew.ForeColor = Color.Blue
        fr.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor

        Try
            ' Select(-1, -1) clears the grid selection; any exception it raises is ignored so that
            ' loading continues.
            flex.Select(-1, -1)
        Catch ex As Exception
        End Try
        flex = Nothing

        ' The title goes in before LoadExample(1), so mode one is the starting table.
        Me.List1(0, 0) = Localization.SharedState.GridTitle
        LoadExample(1)

        For Each ctrTbl In TableLayoutPanel1.Controls
            If ctrTbl.Name.StartsWith("") Then
                ctrTbl.Width = 40
            End If
        Next

        menu = Me.MenuStrip1
        ' Each font change below follows the same pattern: a new Font whose size is Scale10, with
        ' the name, style and unit unchanged.
        menu.Font = New System.Drawing.Font(menu.Font.Name, Geometry.UiDefaults.Scale10, menu.Font.Style, menu.Font.Unit)
        menu.AutoSize = True
        menu = Nothing

        Me.C1Sizer1.SplitterWidth = 8

        For Each C In TableLayoutPanel1.Controls
            If TypeOf C Is System.Windows.Forms.Label Then
                ctrL1 = C
                ctrL1.Font = New System.Drawing.Font(ctrL1.Font.Name, Geometry.UiDefaults.Scale10, ctrL1.Font.Style, ctrL1.Font.Unit)
                ctrL1 = Nothing
            End If
            If TypeOf C Is System.Windows.Forms.TextBox Then
                ctrT1 = C
                ctrT1.Font = New System.Drawing.Font(ctrT1.Font.Name, Geometry.UiDefaults.Scale10, ctrT1.Font.Style, ctrT1.Font.Unit)
                ctrT1 = Nothing
            End If
        Next

        For Each C In TableLayoutPanel3.Controls
            If TypeOf C Is System.Windows.Forms.Label Then
                ctrL3 = C
                ctrL3.Font = New System.Drawing.Font(ctrL3.Font.Name, Geometry.UiDefaults.Scale10, ctrL3.Font.Style, ctrL3.Font.Unit)
                ctrL3 = Nothing
            End If
            If TypeOf C Is System.Windows.Forms.TextBox Then
                ctrT3 = C
                ctrT3.Font = New System.Drawing.Font(ctrT3.Font.Name, Geometry.UiDefaults.Scale10, ctrT3.Font.Style, ctrT3.Font.Unit)
                ctrT3 = Nothing
            End If
        Next

        ctrF = Me.List1
        ctrF.Font = New System.Drawing.Font(ctrF.Font.Name, Geometry.UiDefaults.Scale10, ctrF.Font.Style, ctrF.Font.Unit)
        ctrF = Nothing

        btnDefault = Me.Button1
        btnDefault.Font = New System.Drawing.Font(btnDefault.Font.Name, Geometry.UiDefaults.Scale10, btnDefault.Font.Style, btnDefault.Font.Unit)
        btnDefault.AutoSize = True
        btnDefault = Nothing

        ' The handlers are attached in Load, so each text box gets them once per form instance.
        ' Text boxes nested deeper inside the panels are not reached by these loops.
        For Each C In TableLayoutPanel1.Controls
            If TypeOf C Is System.Windows.Forms.TextBox Then
                AddHandler C.KeyPress, AddressOf Numein
                AddHandler C.LostFocus, AddressOf TextLostFocus
            End If
        Next

        For Each C In TableLayoutPanel3.Controls
            If TypeOf C Is System.Windows.Forms.TextBox Then
                AddHandler C.KeyPress, AddressOf Numein
                AddHandler C.LostFocus, AddressOf TextLostFocus
            End If
        Next

        ' btnStyled refers to the same Button1 as btnDefault, so its font and AutoSize are set a
        ' second time here, after the flat style and colours.
        btnStyled = Me.Button1
        btnStyled.UseVisualStyleBackColor = False
        btnStyled.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnStyled.FlatAppearance.BorderSize = 1
        btnStyled.FlatAppearance.BorderColor = CType(Geometry.UiDefaults.FrameColor, Color)
        btnStyled.BackColor = CType(Geometry.UiDefaults.ButtonBackColor, Color)
        btnStyled.Width = 120
        btnStyled.Height = 30
        btnStyled.Font = New System.Drawing.Font(btnStyled.Font.Name, Geometry.UiDefaults.Scale10, btnStyled.Font.Style, btnStyled.Font.Unit)
        btnStyled.AutoSize = True

        ' The shared pomall hover handlers are attached only after the back colour has been set.
        AddHandler btnStyled.MouseEnter, AddressOf PMT.pomall.Button_MouseEnter
        AddHandler btnStyled.MouseLeave, AddressOf PMT.pomall.Button_MouseLeave
        btnStyled = Nothing

        ' Runs the resize logic once with empty arguments, after every font and size above has
        ' been set.
        OnFormResize(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Each menu item reloads the grid with its own example number.
    ''' </summary>
    Private Sub OnExample1Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Beispiel1ToolStripMenuItem.Click
        Call LoadExample(1)
    End Sub

    Private Sub OnExample2Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Beispiel2ToolStripMenuItem.Click
        Call LoadExample(2)
    End Sub


End Class
End Namespace
