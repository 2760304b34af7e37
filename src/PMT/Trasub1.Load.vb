' Prepares the form when it loads: it fills the input boxes with starting values, sets up the two
' read-only grids, scales the fonts of the menu, group boxes, labels, text boxes, radio buttons,
' grids and button to Geometry.UiDefaults.Scale10, then sizes the group boxes and moves their text
' boxes to the right edge. The layout steps must run in this order, because the text box positions
' are computed from group box widths set just before. Last, it attaches key-press handlers: Numein
' to the text boxes in GroupBox1 and GroupBox3, and NumeinInt to those in GroupBox2.
Namespace PMT
Partial Class Trasub1
    Inherits System.Windows.Forms.Form

    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lb As Integer
        Dim x As Control
        Dim rg As C1.Win.C1FlexGrid.CellRange

        Geometry.UiDefaults.ActiveFormName = ""
        ConfigureForm(Me)
        ' The form is maximized only when the shared UI setting asks for it; otherwise the
        ' designer's window state is kept.
        If Geometry.UiDefaults.StartMaximized Then
            WindowState = FormWindowState.Maximized
        End If
        ' KeyPreview makes the form's own key events fire before the focused control gets the key.
        KeyPreview = True
        Puffer.Text = CStr(0)
        ' This field also sets the GridMain column widths below, and it is set to 10 here before
        ' they are computed.
        _columnCount2 = 10
        Ein1.Text = Format(0.1, "")
        Ein2.Text = Format(0.06666666666666667, "")
        Rep1.Text = Format(0.5, "")
        Rep2.Text = Format(0.5, "")
        rbSimplified.Checked = True

        ' The summary grid starts as one row of two cells with no fixed rows or columns, and the
        ' header text goes in cell (0,0).
        With GridSummary
            .Rows.Count = 1
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .Cols.Count = 2
            GridSummary(0, 0) = Localization.SharedState.ResultHeader
            ' Splits the client width 64/36 between the two columns; a 500 px grid gives 320 and
            ' 180.
            .Cols(0).Width = CInt(0.64 * .ClientSize.Width)
            .Cols(1).Width = CInt(0.36 * .ClientSize.Width)
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            With .Styles
                .EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
                .Fixed.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .AllowEditing = False
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
            ' Spill merging lets long text in cell (0,0) run into cell (0,1) when that cell is
            ' empty.
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Spill
            .ContextMenuStrip = ContextMenuStrip1
            ' The range covers both cells of row 0, so the accent background and blue text fill
            ' the whole header row.
            rg = .GetCellRange(0, 0, 0, 1)
            rg.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            rg.StyleNew.ForeColor = Color.Blue
        End With

        With GridMain
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .Cols.Count = 15
            .Cols(0).Width = 100
            .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            ' With _columnCount2 at 10 the Else branch runs, and both branches then give the same
            ' width. With a 1100 px client width, each of columns 1 to 14 gets (1100 - 100) / 10 =
            ' 100 px, so about ten fit beside column 0.
            If _columnCount2 > 10 Then
                For lb = 1 To .Cols.Count - 1
                    .Cols(lb).Width = CInt((.ClientSize.Width - .Cols(0).Width) / 10)
                    .Cols(lb).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(lb).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                Next
            Else
                For lb = 1 To .Cols.Count - 1
                    .Cols(lb).Width = CInt((.ClientSize.Width - .Cols(0).Width) / _columnCount2)
                    .Cols(lb).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(lb).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                Next
            End If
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
            .ContextMenuStrip = ContextMenuStrip1
            .EndUpdate()
        End With

        With MenuStrip1
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With
        C1Sizer1.SplitterWidth = 8

        ' Only GroupBox controls placed directly in TableLayoutPanel1 are resized here; their
        ' labels and text boxes are handled one box at a time below.
        For Each x In TableLayoutPanel1.Controls
            If TypeOf x Is GroupBox Then
                x.Font = New Font(x.Font.Name, Geometry.UiDefaults.Scale10, x.Font.Style, x.Font.Unit)
            End If
        Next

        For Each x In GroupBox1.Controls
            If TypeOf x Is Label Then
                x.Font = New Font(x.Font.Name, Geometry.UiDefaults.Scale10, x.Font.Style, x.Font.Unit)
            ElseIf TypeOf x Is TextBox Then
                x.Font = New Font(x.Font.Name, Geometry.UiDefaults.Scale10, x.Font.Style, x.Font.Unit)
            End If
        Next
        For Each x In GroupBox2.Controls
            If TypeOf x Is Label Then
                x.Font = New Font(x.Font.Name, Geometry.UiDefaults.Scale10, x.Font.Style, x.Font.Unit)
            ElseIf TypeOf x Is TextBox Then
                x.Font = New Font(x.Font.Name, Geometry.UiDefaults.Scale10, x.Font.Style, x.Font.Unit)
            End If
        Next
        For Each x In GroupBox3.Controls
            If TypeOf x Is Label Then
                x.Font = New Font(x.Font.Name, Geometry.UiDefaults.Scale10, x.Font.Style, x.Font.Unit)
            ElseIf TypeOf x Is TextBox Then
                x.Font = New Font(x.Font.Name, Geometry.UiDefaults.Scale10, x.Font.Style, x.Font.Unit)
            End If
        Next

        ' In GroupBox4 only radio buttons get the scaled font.
        For Each x In GroupBox4.Controls
            If TypeOf x Is RadioButton Then
                x.Font = New Font(x.Font.Name, Geometry.UiDefaults.Scale10, x.Font.Style, x.Font.Unit)
            End If
        Next

        With GridSummary
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With
        With GridMain
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With
        With Button1
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        ' GroupBox2 and GroupBox4 grow from 160 to 180 px when the scaled font is larger than 10,
        ' while GroupBox1 and GroupBox3 stay at 240 either way.
        If Geometry.UiDefaults.Scale10 > 10 Then
            GroupBox1.Width = 240
            GroupBox2.Width = 180
            GroupBox3.Width = 240
            GroupBox4.Width = 180
        Else
            GroupBox1.Width = 240
            GroupBox2.Width = 160
            GroupBox3.Width = 240
            GroupBox4.Width = 160
        End If

        ' Each input box is placed 4 px from its group's right edge and keeps its Y position. With
        ' GroupBox1 at 240 px and an 80 px box, X is 240 - 80 - 4 = 156.
        Ein1.Location = New Point(GroupBox1.Width - Ein1.Width - 4, Ein1.Location.Y)
        Rep1.Location = New Point(GroupBox1.Width - Rep1.Width - 4, Rep1.Location.Y)
        Ein2.Location = New Point(GroupBox3.Width - Ein2.Width - 4, Ein2.Location.Y)
        Rep2.Location = New Point(GroupBox3.Width - Rep2.Width - 4, Rep2.Location.Y)

        ' Only TextBox controls directly in each group get a handler; GroupBox2's boxes use
        ' NumeinInt instead of Numein.
        For Each x In GroupBox1.Controls
            If TypeOf x Is TextBox Then
                AddHandler x.KeyPress, AddressOf Numein
            End If
        Next
        For Each x In GroupBox2.Controls
            If TypeOf x Is TextBox Then
                AddHandler x.KeyPress, AddressOf NumeinInt
            End If
        Next
        For Each x In GroupBox3.Controls
            If TypeOf x Is TextBox Then
                AddHandler x.KeyPress, AddressOf Numein
            End If
        Next
    End Sub
End Class
End Namespace
