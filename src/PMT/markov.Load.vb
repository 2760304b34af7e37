' Prepares the form when it loads. It applies the window state, fills the input boxes with
' starting values, and lays out the input grid glsys and the two-column output grid list2. It then
' rebuilds fonts at Geometry.UiDefaults.Scale10, sets the group box widths from that scale, and
' attaches key filters to the text boxes in each group box. The steps run in a fixed order: the
' group box widths are set before the last loop copies GroupBox1's width into the wide columns of
' TableLayoutPanel1.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class markov
    Inherits System.Windows.Forms.Form

    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim col As Integer
        Dim ctl As Control
        Dim lebar As Double
        Dim rng As CellRange
        Dim se As ColumnStyle

        Geometry.UiDefaults.CurrentKey = LookupItem(170280)
        ReleaseResource(Me)
        If Geometry.UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
        Me.KeyPreview = True

        Try
            ' The empty Catch lets the form load even when there is no second tab page, because
            ' RemoveAt(1) throws in that case.
            TabControl1.TabPages.RemoveAt(1)
        Catch ex As Exception
        End Try

        NPbox.Text = CStr(0)
        ' Format with an empty format string gives general formatting in the current culture, so
        ' the decimal separator shown follows the user's locale. ein2 copies the already formatted
        ' text of ein1.
        lamein.Text = Format(0.6, "")
        ein1.Text = Format(0.8, "")
        ein2.Text = ein1.Text
        chkUnendlich.Checked = True
        lamein.Visible = False

        '/// grid input
        With glsys
            .Cols.Fixed = 0
            .Rows.Fixed = 0
            ' This first pass sets 15 columns and centres every one of them. The next block sets
            ' the widths again and re-applies the same alignment.
            .Cols.Count = 15
            For col = 0 To glsys.Cols.Count - 1
                .Cols(col).TextAlign = TextAlignEnum.CenterCenter
                .Cols(col).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Spill
            .AllowEditing = False
            .ContextMenuStrip = ContextMenuStrip1
        End With

        ' With the value 10, the If below always takes its first branch, and both branches give
        ' the same width anyway. For example, a client width of 1100 minus 100 for column 0 gives
        ' CInt(1000/10) = 100 for each of columns 1 to 14. Only about ten of those 14 columns fit
        ' in view. CInt rounds halves to even, so 1005/10 = 100.5 becomes 100.
        ColumnSplitCount = 10

        With glsys
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .Cols(0).Width = 100
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            If ColumnSplitCount <= 10 Then
                For col = 1 To .Cols.Count - 1
                    .Cols(col).Width = CInt((.ClientSize.Width - .Cols(0).Width) / ColumnSplitCount)
                    .Cols(col).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(col).TextAlignFixed = TextAlignEnum.CenterCenter
                Next
            Else
                For col = 1 To .Cols.Count - 1
                    .Cols(col).Width = CInt((.ClientSize.Width - .Cols(0).Width) / 10)
                    .Cols(col).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(col).TextAlignFixed = TextAlignEnum.CenterCenter
                Next
            End If
            EndGridUpdate(glsys)
            .Refresh()
        End With

        '/*** GRID OUTPUT ***/
        With list2
            .Rows.Count = 1
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            ' Column 0 gets 64% of the client width and column 1 gets 36%. At a width of 500 that
            ' is 320 and 180.
            list2.Cols.Count = 2
            list2(0, 0) = Localization.SharedState.HeaderText
            .Cols(0).Width = CInt(0.64 * .ClientSize.Width)
            .Cols(1).Width = CInt(0.36 * .ClientSize.Width)
            For col = 0 To .Cols.Count - 1
                .Cols(col).TextAlign = TextAlignEnum.LeftCenter
                .Cols(col).TextAlignFixed = TextAlignEnum.LeftCenter
            Next
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Spill
            .AllowEditing = False
            .ContextMenuStrip = ContextMenuStrip1
            rng = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            rng.StyleNew.ForeColor = Color.Blue
        End With

        '/*** AUTO ***/
        With MenuStrip1
            ' Each rebuilt font keeps its name, style and unit. Only the size changes, to Scale10.
            ' The same pattern repeats for the controls below.
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        C1Sizer1.SplitterWidth = 8

        With TabControl1
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        ' Only Label and TextBox children of TableLayoutPanel1 are resized; other control types
        ' keep their fonts.
        For Each ctl In TableLayoutPanel1.Controls
            If TypeOf ctl Is Label Then
                With ctl
                    .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf ctl Is TextBox Then
                With ctl
                    .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
        Next

        With glsys
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With
        With list2
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With
        With GroupBox1
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With
        With GroupBox2
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With
        With GroupBox3
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With
        With GroupBox4
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With
        With Button1
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        ' Group boxes get a width of 220 when the scaled font is larger than 10, and 180
        ' otherwise. The last loop of this method depends on this width.
        If Geometry.UiDefaults.Scale10 > 10 Then
            GroupBox1.Width = 220
            GroupBox2.Width = 220
            GroupBox3.Width = 220
            GroupBox4.Width = 220
        Else
            GroupBox1.Width = 180
            GroupBox2.Width = 180
            GroupBox3.Width = 180
            GroupBox4.Width = 180
        End If

        ' The method is called directly with Nothing for both sender and arguments, so it must not
        ' use either of them.
        FormatGridCells(Nothing, Nothing)

        ' Only text boxes that sit directly in each group box get a handler. GroupBox1, 3 and 4
        ' use Numein, while GroupBox2 uses NumeinInt. A text box nested inside another container
        ' would get no handler.
        For Each ctl In GroupBox1.Controls
            If TypeOf ctl Is TextBox Then
                AddHandler ctl.KeyPress, AddressOf Numein
            End If
        Next

        For Each ctl In GroupBox2.Controls
            If TypeOf ctl Is TextBox Then
                AddHandler ctl.KeyPress, AddressOf NumeinInt
            End If
        Next

        For Each ctl In GroupBox3.Controls
            If TypeOf ctl Is TextBox Then
                AddHandler ctl.KeyPress, AddressOf Numein
            End If
        Next

        For Each ctl In GroupBox4.Controls
            If TypeOf ctl Is TextBox Then
                AddHandler ctl.KeyPress, AddressOf Numein
            End If
        Next

        '#####################################################################################
        lebar = GroupBox1.Width

        ' lebar is 180 or 220, so any column style whose width is above 100 becomes an absolute
        ' width of 210 or 250. The test compares the raw Width whatever the SizeType, so a percent
        ' column such as 50 is left as it is.
        For Each se In TableLayoutPanel1.ColumnStyles
            If se.Width > 100 Then
                se.SizeType = SizeType.Absolute
                se.Width = lebar + 30
            End If
        Next

    End Sub

End Class
End Namespace
