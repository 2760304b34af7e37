' Prepares a grid-based input form when it is first shown and filters keystrokes afterwards.
' COLMINPR_Shown sets the column count to 6, sizes the grid to that count plus 3 rows and columns,
' shades the header cells, scales the fonts and wires the numeric key filters. HandleZoomKeyPress
' grows or shrinks the grid font from the keyboard; it only receives keys from child controls
' because Shown turns on KeyPreview. Numein and NumeinFG reject non-numeric keys in the text boxes
' and in the grid editor, showing a message through ErrorProvider1.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class COLMINPR
    Inherits Form

    ''' <summary>
    ''' Zooms the grid font, and only while Geometry.UiDefaults.showHelpHints is set; marking the
    ''' key Handled stops it from also reaching the focused control.
    ''' </summary>
    Private Sub HandleZoomKeyPress(ByVal a As Object, ByVal b As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim oSize As Single
        Dim ch As Char
        ' Escape (character 27) leaves the font untouched.
        If b.KeyChar = ChrW(27) Then
            Exit Sub
        End If
        If Not Geometry.UiDefaults.showHelpHints Then
            Exit Sub
        End If
        ch = b.KeyChar
        Select Case ch
            Case "#"c, "+"c
                With Me.PmatGrid
                    oSize = .Font.Size
                    ' Each press scales by 1.1, so 10pt becomes 11pt; a following "-" divides by
                    ' 1.1 and returns to about 10pt.
                    oSize = CSng(oSize * 1.1)
                    .Font = New System.Drawing.Font(.Font.Name, oSize, .Font.Style, .Font.Unit)
                    b.Handled = True
                End With
            Case "'"c, "-"c
                With Me.PmatGrid
                    oSize = .Font.Size
                    oSize = CSng(oSize / 1.1)
                    .Font = New System.Drawing.Font(.Font.Name, oSize, .Font.Style, .Font.Unit)
                    b.Handled = True
                End With
        End Select
    End Sub
    Private Sub COLMINPR_Shown(ByVal a As Object, ByVal b As System.EventArgs) Handles Me.Shown
        Dim cr As CellRange
        Dim oC As Control
        Geometry.UiDefaults.ReportTitle = ""
        Me.Refresh()
        If Geometry.UiDefaults.StartMaximized Then
            Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        End If
        ' Without KeyPreview the form's KeyPress handler would not see keys typed into a focused
        ' child control, so zooming would not work from inside the grid.
        Me.KeyPreview = True
        _currentPeriod = 0
        ' The period index is zero-based, so the caption shows period 1.
        Me.Button1.Text = "" & Localization.SharedState.PeriodText & "" & Format(_currentPeriod + 1, "")
        Me.InputTextBox.Text = CStr(6)
        ' The column count is read back from the text box, so the grid sizing below follows
        ' whatever that box holds.
        _columnCount = CInt(Me.InputTextBox.Text)
        ' Only slots 1 to 6 are filled here, one per column of the default count.
        _columnWidths(1) = 60.0!
        _columnWidths(2) = 110.0!
        _columnWidths(3) = 50.0!
        _columnWidths(4) = 170.0!
        _columnWidths(5) = 40.0!
        _columnWidths(6) = 110.0!
        _columnSpacings(1) = 100.0!
        _columnSpacings(2) = 100.0!
        _columnSpacings(3) = 100.0!
        _columnSpacings(4) = 100.0!
        _columnSpacings(5) = 100.0!
        _columnSpacings(6) = 100.0!
        ' With 6 columns this gives a 9 by 9 grid: the data columns plus three extra rows and
        ' columns around them.
        Me.PmatGrid.Cols.Count = _columnCount + 3
        Me.PmatGrid.Rows.Count = _columnCount + 3
        Me.FormatGridCells()
        ' Row 2, columns 3 to 8 (with 6 columns), gets the Info colour as a header band.
        cr = Me.PmatGrid.GetCellRange(2, 3, 2, _columnCount + 2)
        cr.StyleNew.BackColor = System.Drawing.SystemColors.Info
        ' Column 1, rows 3 to 8, gets the same colour as a row header band.
        cr = Me.PmatGrid.GetCellRange(3, 1, _columnCount + 2, 1)
        cr.StyleNew.BackColor = System.Drawing.SystemColors.Info
        With Me.PmatGrid
            ' No fixed rows or columns are kept, so the shaded header cells are ordinary cells
            ' styled by hand.
            .Cols.Fixed = 0
            .Rows.Fixed = 0
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = System.Drawing.SystemColors.Window
            .Styles.Editor.BackColor = System.Drawing.SystemColors.Highlight
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Spill
            .ContextMenuStrip = Me.ContextMenuStrip1
        End With
        With Me.MenuStrip1
            .Font = New System.Drawing.Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With
        ' Labels and text boxes in the panel get the scaled font size; other control types keep
        ' their size.
        For Each oC In Me.TableLayoutPanel1.Controls
            If TypeOf oC Is System.Windows.Forms.Label Then
                With oC
                    .Font = New System.Drawing.Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf oC Is System.Windows.Forms.TextBox Then
                With oC
                    .Font = New System.Drawing.Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
        Next
        With Me.PmatGrid
            .Font = New System.Drawing.Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With Me.ComboBox1
            .Font = New System.Drawing.Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With Me.Button1
            .Font = New System.Drawing.Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        ' Every text box in the panel gets the digits-only filter; the grid editor gets the filter
        ' below instead.
        For Each oC In Me.TableLayoutPanel1.Controls
            If TypeOf oC Is System.Windows.Forms.TextBox Then
                AddHandler oC.KeyPress, AddressOf Numein
            End If
        Next
        AddHandler Me.PmatGrid.KeyPressEdit, AddressOf NumeinFG
    End Sub
    ''' <summary>
    ''' Runs on each keystroke in the grid's cell editor; clearing the error first removes an
    ''' earlier message as soon as a valid key arrives.
    ''' </summary>
    Public Sub NumeinFG(sender As Object, e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        Me.ErrorProvider1.SetError(DirectCast(sender, Control), "")
        Me.ErrorProvider1.SetError(Me.PmatGrid.Editor, "")
        ' A key passes if it is a digit, a control key such as backspace, or the
        ' Geometry.UiDefaults.DefaultValue character while the editor text does not contain it
        ' yet, so that character can appear only once.
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And Me.PmatGrid.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1) Then
            Exit Sub
        Else
            Me.ErrorProvider1.SetError(Me.PmatGrid.Editor, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Text-box version of the grid filter with no extra character allowed, so only digits and
    ''' control keys pass.
    ''' </summary>
    Public Sub Numein(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Me.ErrorProvider1.SetError(DirectCast(sender, Control), "")
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        Else
            Me.ErrorProvider1.SetError(DirectCast(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub
End Class
End Namespace
