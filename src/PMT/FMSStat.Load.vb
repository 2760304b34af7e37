' Sets up the form when it first loads. It clears the shared screen name, maximizes the window if
' the shared defaults ask for it, sends Enter to Button1 and loads example 1. It then gives List2
' and List1 the same layout: one read-only header row of three columns, with red, blue and header
' styles. Next it attaches Numein to the KeyPress event of every TextBox in both table panels.
' Finally it sets the fonts of the menu, labels, text boxes, grids and button to the shared
' Scale10 size.
Namespace PMT
Partial Class FMSStat
    Inherits System.Windows.Forms.Form

    Private Sub HandleFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ForwardSingleArgToHelper(Me)
        Geometry.UiDefaults.ScreenName = ""
        If Geometry.UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
        ' Key events reach the form before the focused control, so form-level key handlers can see
        ' them.
        Me.KeyPreview = True
        Me.AcceptButton = Me.Button1
        LoadExample(1)

        ' Each grid gets a red style and a blue style, then a header style. The header style is
        ' later looked up by its name, "HeaderStyle", so that name must stay the same in both
        ' places.
        CustomStyle = Me.List1.Styles.Add("")
        CustomStyle.ForeColor = Color.Red
        CustomStyle = Me.List1.Styles.Add("")
        CustomStyle.ForeColor = Color.Blue
        CustomStyle = Me.List1.Styles.Add("HeaderStyle")
        CustomStyle.ForeColor = Color.Blue
        CustomStyle.BackColor = Helpers.FlexGridHelpers.AccentColor

        CustomStyle = Me.List2.Styles.Add("")
        CustomStyle.ForeColor = Color.Red
        CustomStyle = Me.List2.Styles.Add("")
        CustomStyle.ForeColor = Color.Blue
        CustomStyle = Me.List2.Styles.Add("HeaderStyle")
        CustomStyle.ForeColor = Color.Blue
        CustomStyle.BackColor = Helpers.FlexGridHelpers.AccentColor

        Dim rangex As C1.Win.C1FlexGrid.CellRange
        With Me.List2
            .Rows.Count = 1
            .Rows.Fixed = 0
            .Cols.Count = 3
            .Cols.Fixed = 0

            ' This range covers all three cells of the single row. With Spill merging turned on
            ' below, the caption in cell (0,0) can flow into the empty cells next to it.
            rangex = .GetCellRange(0, 0, 0, 2)
            rangex.Style = Me.List2.Styles("HeaderStyle")
            Me.List2(0, 0) = Localization.SharedState.GridCaption & ""

            .Cols(0).TextAlign = Global.C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(1).TextAlign = Global.C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(2).TextAlign = Global.C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            ' Widths are 30%, 40% and 30% of the grid's client width at load time. For example, a
            ' width of 500 gives columns of 150, 200 and 150. Resizing the grid later does not
            ' recompute them.
            .Cols(0).Width = CInt(.ClientSize.Width * 0.3)
            .Cols(1).Width = CInt(.ClientSize.Width * 0.4)
            .Cols(2).Width = CInt(.ClientSize.Width * 0.3)
            ' This border setting is replaced by FixedSingle further down in this block, and that
            ' later value is the one that stays.
            .BorderStyle = Global.C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None

            .Styles.EmptyArea.Border.Style = Global.C1.Win.C1FlexGrid.BorderStyleEnum.None
            .Styles.Fixed.Border.Style = Global.C1.Win.C1FlexGrid.BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow

            .HighLight = Global.C1.Win.C1FlexGrid.HighLightEnum.Never
            .AllowMerging = Global.C1.Win.C1FlexGrid.AllowMergingEnum.Spill
            .AllowEditing = False
            .BorderStyle = Global.C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
            .ContextMenuStrip = Me.ContextMenuStrip1
        End With

        Dim rangey As C1.Win.C1FlexGrid.CellRange
        With Me.List1
            .Rows.Count = 1
            .Rows.Fixed = 0
            .Cols.Count = 3
            .Cols.Fixed = 0

            rangey = .GetCellRange(0, 0, 0, 2)
            rangey.Style = Me.List1.Styles("HeaderStyle")
            Me.List1(0, 0) = Localization.SharedState.GridTitle

            .Cols(0).TextAlign = Global.C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(1).TextAlign = Global.C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(2).TextAlign = Global.C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(0).Width = CInt(.ClientSize.Width * 0.3)
            .Cols(1).Width = CInt(.ClientSize.Width * 0.4)
            .Cols(2).Width = CInt(.ClientSize.Width * 0.3)
            .BorderStyle = Global.C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None

            .Styles.EmptyArea.Border.Style = Global.C1.Win.C1FlexGrid.BorderStyleEnum.None
            .Styles.Fixed.Border.Style = Global.C1.Win.C1FlexGrid.BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow

            .HighLight = Global.C1.Win.C1FlexGrid.HighLightEnum.Never
            .AllowMerging = Global.C1.Win.C1FlexGrid.AllowMergingEnum.Spill
            .AllowEditing = False
            ' List1 differs from List2 here: its scroll bars are hidden and its border stays None.
            .ScrollBars = ScrollBars.None
            .ContextMenuStrip = Me.ContextMenuStrip1
        End With

        ' Only TextBoxes that are direct children of each panel are visited. A TextBox nested
        ' inside another container in the panel is not given the Numein handler.
        Dim c1 As Control
        For Each c1 In Me.TableLayoutPanel1.Controls
            If TypeOf c1 Is TextBox Then
                AddHandler DirectCast(c1, TextBox).KeyPress, AddressOf Numein
            End If
        Next

        For Each c1 In Me.TableLayoutPanel2.Controls
            If TypeOf c1 Is TextBox Then
                AddHandler DirectCast(c1, TextBox).KeyPress, AddressOf Numein
            End If
        Next

        With Me.MenuStrip1
            ' Scale10 is converted to Single for the new size. The font family, style and unit are
            ' copied from the current font.
            .Font = New System.Drawing.Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        Me.C1Sizer1.SplitterWidth = 8

        ' Labels and TextBoxes in TableLayoutPanel1 get the scaled font but keep their existing
        ' anchoring.
        For Each c1 In Me.TableLayoutPanel1.Controls
            If TypeOf c1 Is Label Then
                With c1
                    .Font = New System.Drawing.Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf c1 Is TextBox Then
                With c1
                    .Font = New System.Drawing.Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
        Next

        For Each c1 In Me.TableLayoutPanel2.Controls
            If TypeOf c1 Is Label Then
                With c1
                    .Font = New System.Drawing.Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf c1 Is TextBox Then
                With c1
                    .Font = New System.Drawing.Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                    ' Only the TextBoxes in TableLayoutPanel2 are anchored to the left. This keeps
                    ' them at the left of their cells instead of following their previous
                    ' anchoring.
                    .Anchor = AnchorStyles.Left
                End With
            End If
        Next

        ' The grids' column widths were set earlier from client size alone, so this font change
        ' does not resize the columns.
        With Me.List1
            .Font = New System.Drawing.Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With

        With Me.List2
            .Font = New System.Drawing.Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With

        With Me.Button1
            .Font = New System.Drawing.Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        ' Keeps the default button reachable with the Tab key.
        Me.Button1.TabStop = True
    End Sub
End Class
End Namespace
