' Runs once when the form loads and puts the window, status bar, two read-only FlexGrids, the
' input fields and the fonts into their starting state. It centres the form, maximizes it if the
' UI defaults ask for that, and resets _serverCountValue to -1 and _sampleIndex to 0. Each grid
' gets a single styled header row, the input boxes get formatted defaults, and only some of them
' are left enabled. Fonts are then rescaled to Scale10. The last step attaches Numein to the text
' boxes in TableLayoutPanel2, so their key filtering exists only after this handler has run.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class Warte
    Inherits System.Windows.Forms.Form

    Private Sub ConfigureGridsAndFonts(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Dim col As Integer
        Dim g As Control
        Dim headerRange1 As C1.Win.C1FlexGrid.CellRange
        Dim headerRange2 As C1.Win.C1FlexGrid.CellRange

        CenterForm(Me)
        Geometry.UiDefaults.ActiveFormName = LookupResource(32934)
        If Geometry.UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
        ApplyChartStyle(FlexChart1)
        ' With KeyPreview on, the form receives key events before the focused control does.
        Me.KeyPreview = True
        ' These two values are reset on every load, so reopening the form starts again from -1 and
        ' 0.
        _serverCountValue = -1
        _sampleIndex = 0

        With StatusStrip1
            .BackColor = Geometry.UiDefaults.LightBlueColor
            .ForeColor = Color.White
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With list2
            .Cols.Count = 3
            .Rows.Count = 1
            ' With no fixed rows or columns, row 0 is an ordinary cell row, so the header look
            ' comes from headerRange1's own style and not from the grid's Fixed style.
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            headerRange1 = .GetCellRange(0, 0, 0, 2)
            headerRange1.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            headerRange1.StyleNew.ForeColor = Color.Blue
            list2(0, 0) = Localization.SharedState.FirstHeader
            list2(0, 1) = Localization.SharedState.SecondHeader
            list2(0, 2) = Localization.SharedState.ThirdHeader
            ' Splits the client width evenly and CInt rounds each share. For example, a width of
            ' 300 gives 100 per column, while 302 gives 100.67, which rounds to 101 per column,
            ' 303 in all.
            .Cols(0).Width = CInt(.ClientSize.Width / 3)
            .Cols(1).Width = CInt(.ClientSize.Width / 3)
            .Cols(2).Width = CInt(.ClientSize.Width / 3)
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            .Cols(2).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Highlight.BackColor = Color.GreenYellow
            .AllowEditing = False
            .HighLight = HighLightEnum.Never
            ' Spill lets text that is too long for a cell run on into empty neighbouring cells
            ' instead of being cut off.
            .AllowMerging = AllowMergingEnum.Spill
            .AllowSorting = AllowSortingEnum.None
            .ContextMenuStrip = ContextMenuStrip1
        End With

        With list1
            list1.Cols.Count = 6
            list1.Rows.Count = 1
            list1.Rows.Fixed = 0
            .Cols.Fixed = 0
            ' The range spans columns 0 to 5, which is the whole single header row of the
            ' six-column grid.
            headerRange2 = .GetCellRange(0, 0, 0, 5)
            headerRange2.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            headerRange2.StyleNew.ForeColor = Color.Blue
            list1(0, 0) = LookupResource(305902)
            list1(0, 1) = LookupResource(305912)
            list1(0, 2) = LookupResource(305920)
            list1(0, 3) = LookupResource(305928)
            list1(0, 4) = LookupResource(305936)
            list1(0, 5) = LookupResource(305944)
            ' This is the same even split as list2, but over six columns. A width of 605 gives
            ' 100.83, which rounds to 101 per column, so the columns total 606 and run one pixel
            ' past the client area.
            For col = 0 To .Cols.Count - 1
                .Cols(col).Width = CInt(.ClientSize.Width / .Cols.Count)
                .Cols(col).TextAlign = TextAlignEnum.CenterCenter
                .Cols(col).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Highlight.BackColor = Color.GreenYellow
            .AllowEditing = False
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Spill
            .AllowSorting = AllowSortingEnum.None
            .ContextMenuStrip = ContextMenuStrip1
        End With

        ' ServerCount, MaximalCustomerCount and mebvart only display their text, while meblambda,
        ' mebmue and Button1 stay usable.
        ServerCount.Enabled = False
        MaximalCustomerCount.Enabled = False
        meblambda.Enabled = True
        mebmue.Enabled = True
        Button1.Enabled = True
        mebvart.Enabled = False
        ServerCount.Text = LookupResource(28086)
        MaximalCustomerCount.Text = LookupResource(305952)
        ' The defaults 0.4, 0.5 and 1 are shown through a format string fetched from resources, so
        ' the displayed digits follow that resource.
        meblambda.Text = Format(0.4, LookupResource(6572))
        mebmue.Text = Format(0.5, LookupResource(6572))
        mebvart.Text = Format(1, LookupResource(6572))
        Option2.Checked = True
        ToolStripStatusLabel1.Text = Nothing

        With MenuStrip1
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        C1Sizer1.SplitterWidth = 8

        ' Controls holds only direct children, so labels or text boxes nested inside another
        ' container in the panel keep their old font.
        For Each g In TableLayoutPanel2.Controls
            If TypeOf g Is Label Then
                With g
                    .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf g Is TextBox Then
                With g
                    .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
        Next

        For Each g In GroupBox1.Controls
            If TypeOf g Is CheckBox Then
                With g
                    .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
        Next

        ' The group box's own font is set after its check boxes, which already hold explicitly set
        ' fonts.
        With GroupBox1
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With list1
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With list2
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With Button1
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        ' This pass runs on every Load, so each run adds one more Numein subscription to each
        ' direct-child text box.
        For Each g In TableLayoutPanel2.Controls
            If TypeOf g Is TextBox Then
                AddHandler g.KeyPress, AddressOf Numein
            End If
        Next
    End Sub

End Class
End Namespace
