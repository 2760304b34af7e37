' Prepares the machine report form when it loads, and filters typing in its four numeric input
' boxes. The Load handler first sets the active form key and applies the shared form
' configuration. It then writes the default input values and lays out the single-row List2 grid.
' Next it resizes the fonts of the menu, panel labels and text boxes, group boxes, grid and button
' to the shared Scale10 size, and sizes the grid columns last. Numein accepts decimals with at
' most one DefaultValue character, NumeinInt accepts whole numbers only, and both report rejected
' keys through ErrorProvider1.
Namespace PMT
Partial Public Class MaschRep
    Inherits System.Windows.Forms.Form

    Private Sub ApplyControlLayout(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim cll As Control
        Dim rng As C1.Win.C1FlexGrid.CellRange

        Geometry.UiDefaults.ActiveFormKey = "MaschRep"
        ConfigureFormControls(Me)
        If Geometry.UiDefaults.StartMaximized Then
            Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        End If
        ' KeyPreview lets the form receive key events before the focused control does.
        Me.KeyPreview = True
        FlexchartStil(Me.FlexChart1)

        ' Ein1 and Ein2 show two decimals ("0.40", "1.00") and Ein3 and Ein4 show whole numbers
        ' ("2", "5"), matching the decimal and integer key filters attached at the end; Format
        ' uses the current culture's decimal separator.
        Me.Ein1.Text = Format(0.4, "0.00")
        Me.Ein2.Text = Format(1, "0.00")
        Me.Ein3.Text = Format(2.0, "0")
        Me.Ein4.Text = Format(5, "0")

        With Me.List2
            ' With one row and no fixed rows, row 0 is an ordinary row, which the range below
            ' colours as a heading band across both columns.
            .Rows.Count = 1
            .Rows.Fixed = 0
            .Cols.Count = 2
            .Cols.Fixed = 0
            rng = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            rng.StyleNew.ForeColor = Color.Blue
            Me.List2.SetData(0, 0, "Maschinengruppe")
            ' The columns split the client width 3:1; for example, a 400-pixel client area gives
            ' widths of 300 and 100.
            .Cols(0).Width = CInt(.ClientSize.Width * 0.75)
            .Cols(1).Width = CInt(.ClientSize.Width * 0.25)
            .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            With .Styles
                .EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
                .Fixed.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .AllowEditing = False
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Spill
            .AllowEditing = False
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
            .Refresh()
            .EndUpdate()
            .ContextMenuStrip = Me.ContextMenuStrip1
        End With

        With Me.MenuStrip1
            ' Each font rebuild keeps the name, style and unit and changes only the size, to
            ' Scale10.
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        Me.C1Sizer1.SplitterWidth = 8

        ' Only Label and TextBox children are rescaled; any other control in the panel keeps its
        ' font.
        For Each cll In Me.TableLayoutPanel1.Controls
            If TypeOf cll Is Label Then
                With cll
                    .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf cll Is TextBox Then
                With cll
                    .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
        Next

        For Each cll In Me.TableLayoutPanel2.Controls
            If TypeOf cll Is Label Then
                With cll
                    .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf cll Is TextBox Then
                With cll
                    .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
        Next

        With Me.List2
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With Me.GroupBox1
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With Me.GroupBox2
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With Me.Button1
            .UseVisualStyleBackColor = False
            .FlatStyle = System.Windows.Forms.FlatStyle.Flat
            .FlatAppearance.BorderSize = 1
            .FlatAppearance.BorderColor = Geometry.UiDefaults.ButtonBorderColor
            .BackColor = Geometry.UiDefaults.ButtonBackColor
            .Width = 120
            .Height = 30
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            ' With AutoSize on, the button can grow beyond 120 by 30 when its text at the new font
            ' needs more room.
            .AutoSize = True
            AddHandler .MouseEnter, AddressOf Helpers.FlexGridHelpers.ButtonMouseEnter
            AddHandler .MouseLeave, AddressOf Helpers.FlexGridHelpers.ButtonMouseLeave
        End With

        ' This is called with no sender or event arguments, after every font change above, so the
        ' columns are sized against the final fonts.
        ResizeGridColumns(Nothing, Nothing)

        ' Ein1 and Ein2 take decimals, while Ein3 and Ein4 take only integers.
        AddHandler Me.Ein1.KeyPress, AddressOf Numein
        AddHandler Me.Ein2.KeyPress, AddressOf Numein
        AddHandler Me.Ein3.KeyPress, AddressOf NumeinInt
        AddHandler Me.Ein4.KeyPress, AddressOf NumeinInt
    End Sub

    ''' <summary>
    ''' Clears any earlier error on the box first. It then accepts a digit, a control key such as
    ''' Backspace, or the DefaultValue character while the box's text does not yet contain it, so at
    ''' most one can be typed. Any other key is swallowed by setting Handled and flagged with the
    ''' OkOnly2 message. For example, typing that character into "0" is accepted, but typing it a
    ''' second time is rejected.
    ''' </summary>
    Public Sub Numein(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Me.ErrorProvider1.SetError(CType(sender, Control), "")
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar.ToString = Geometry.UiDefaults.DefaultValue And sender.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            Me.ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Follows the same pattern without the separator case: any key other than a digit or a control
    ''' key is swallowed and marked with the DigitsOnly message.
    ''' </summary>
    Public Sub NumeinInt(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Me.ErrorProvider1.SetError(CType(sender, Control), "")
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            Me.ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.DigitsOnly)
            e.Handled = True
        End If
    End Sub

End Class
End Namespace
