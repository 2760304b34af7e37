' Prepares the form when it loads. It resets the shared screen-name setting, centres and
' optionally maximises the window, zeroes TransitionMatrix and InitialProbabilities, and fills the
' input boxes with default values. It then lays out and styles the glsys and list2 grids, scales
' fonts by Geometry.UiDefaults.Scale10, sizes the five group boxes, and attaches keystroke filters
' to their text boxes. The group-box widths must be set before the last step, which uses
' GroupBox1.Width to size the table layout's wide columns.
Imports C1.Win.C1FlexGrid

Namespace PMT

    Partial Public Class Markov3
        Inherits Form

        ''' <summary>
        ''' Wired to MyBase.Load, so it runs once for each form instance, after the designer has
        ''' created the controls it touches.
        ''' </summary>
        Private Sub ConfigureFormControls(sender As Object, e As EventArgs) Handles MyBase.Load
            Dim c As Integer
            Dim g As Control
            Dim i As Double
            Dim rng As CellRange

            Geometry.UiDefaults.ActiveScreenName = ""
            CenterForm(Me)
            If Geometry.UiDefaults.StartMaximized Then
                Me.WindowState = FormWindowState.Maximized
            End If
            ' With KeyPreview on, the form receives key events before the focused control does.
            Me.KeyPreview = True

            ' With 20 samples the grid gets 21 rows and 22 columns here. The row count stays at
            ' 21, but the column count is replaced by 15 a few lines below.
            SampleCount = 20
            glsys.Cols.Count = SampleCount + 2
            glsys.Rows.Count = SampleCount + 1
            ' Array.Clear sets every element to zero, so both arrays must already be allocated
            ' when this runs.
            Array.Clear(TransitionMatrix, 0, TransitionMatrix.Length)
            Array.Clear(InitialProbabilities, 0, InitialProbabilities.Length)

            ' Both NP boxes start at "0" and all three ein boxes start at "1", because CStr(1.0)
            ' yields "1".
            NPbox2.Text = CStr(0)
            NPBox3.Text = NPbox2.Text
            ein1.Text = CStr(1.0)
            ein2.Text = ein1.Text
            ein3.Text = ein1.Text

            ColumnDivider = 10
            With glsys
                .Cols.Count = 15
                For c = 0 To glsys.Cols.Count - 1
                    .Cols(c).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(c).TextAlignFixed = TextAlignEnum.CenterCenter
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
                .AllowMerging = AllowMergingEnum.Spill
                .AllowEditing = False
                .ContextMenuStrip = ContextMenuStrip1
            End With

            ' Because ColumnDivider is 10, the test below is false and the Else branch runs, so
            ' both branches divide by 10. For example, a client width of 800 gives (800 − 100) /
            ' 10 = 70 pixels for each of columns 1 to 14.
            ColumnDivider = 10
            With glsys
                ' With no fixed rows or columns, all 21 rows and 15 columns are ordinary cells, so
                ' the Fixed style set above styles no cells.
                .Rows.Fixed = 0
                .Cols.Fixed = 0
                .Cols(0).Width = 100
                .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                If ColumnDivider > 10 Then
                    For c = 1 To .Cols.Count - 1
                        .Cols(c).Width = CInt((.ClientSize.Width - .Cols(0).Width) / 10)
                        .Cols(c).TextAlign = TextAlignEnum.CenterCenter
                        .Cols(c).TextAlignFixed = TextAlignEnum.CenterCenter
                    Next
                Else
                    For c = 1 To .Cols.Count - 1
                        .Cols(c).Width = CInt((.ClientSize.Width - .Cols(0).Width) / ColumnDivider)
                        .Cols(c).TextAlign = TextAlignEnum.CenterCenter
                        .Cols(c).TextAlignFixed = TextAlignEnum.CenterCenter
                    Next
                End If
            End With
            EndGridUpdate(glsys)
            glsys.Refresh()

            With list2
                .Rows.Count = 1
                .Rows.Fixed = 0
                .Cols.Fixed = 0
                list2.Cols.Count = 2
                ' The header goes in cell (0,0), and the styled range covers both columns so the
                ' whole first row is coloured. Spill merging lets long header text flow into
                ' column 1 when that cell is empty.
                list2(0, 0) = Localization.SharedState.ListHeader
                rng = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                rng.StyleNew.ForeColor = Color.Blue
                ' The columns share the client width 64/36. For example, a width of 300 gives 192
                ' and 108 pixels.
                .Cols(0).Width = CInt(0.64 * .ClientSize.Width)
                .Cols(1).Width = CInt(0.36 * .ClientSize.Width)
                For c = 0 To .Cols.Count - 1
                    .Cols(c).TextAlign = TextAlignEnum.LeftCenter
                    .Cols(c).TextAlignFixed = TextAlignEnum.LeftCenter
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
                .AllowMerging = AllowMergingEnum.Spill
                .AllowEditing = False
                .ContextMenuStrip = ContextMenuStrip1
            End With

            ApplyChartStyle(FlexChart1)

            With MenuStrip1
                ' Each font rebuild keeps the control's font name, style and unit and only
                ' replaces the size with Scale10.
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                .AutoSize = True
            End With
            C1Sizer1.SplitterWidth = 8
            With TabControl1
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With

            ' Only direct children of the table layout are visited, and only the Labels and
            ' TextBoxes among them get the scaled font.
            For Each g In TableLayoutPanel1.Controls
                If TypeOf g Is Label Then
                    With g
                        .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                    End With
                End If
                If TypeOf g Is TextBox Then
                    With g
                        .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                    End With
                End If
            Next

            With glsys
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With list2
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With GroupBox1
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With GroupBox2
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With GroupBox3
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With GroupBox4
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With GroupBox5
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Button1
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                .AutoSizeMode = AutoSizeMode.GrowOnly
                .AutoSize = True
            End With

            ' Larger scaled fonts get wider boxes: 200 pixels when Scale10 exceeds 10, otherwise
            ' 180.
            If Geometry.UiDefaults.Scale10 > 10 Then
                GroupBox1.Width = 200
                GroupBox2.Width = 200
                GroupBox3.Width = 200
                GroupBox4.Width = 200
                GroupBox5.Width = 200
            Else
                GroupBox1.Width = 180
                GroupBox2.Width = 180
                GroupBox3.Width = 180
                GroupBox4.Width = 180
                GroupBox5.Width = 180
            End If

            ' Text boxes in groups 1, 3 and 5 get the Numein filter, and those in groups 2 and 4
            ' get NumeinInt. Only direct children of each group box are wired, and each box gets
            ' its handler once per load.
            For Each g In GroupBox1.Controls
                If TypeOf g Is TextBox Then
                    AddHandler g.KeyPress, AddressOf Numein
                End If
            Next
            For Each g In GroupBox2.Controls
                If TypeOf g Is TextBox Then
                    AddHandler g.KeyPress, AddressOf NumeinInt
                End If
            Next
            For Each g In GroupBox3.Controls
                If TypeOf g Is TextBox Then
                    AddHandler g.KeyPress, AddressOf Numein
                End If
            Next
            For Each g In GroupBox4.Controls
                If TypeOf g Is TextBox Then
                    AddHandler g.KeyPress, AddressOf NumeinInt
                End If
            Next
            For Each g In GroupBox5.Controls
                If TypeOf g Is TextBox Then
                    AddHandler g.KeyPress, AddressOf Numein
                End If
            Next

            ' GroupBox1.Width is read only after it has been set to 180 or 200 above.
            i = GroupBox1.Width
            For Each sf As ColumnStyle In TableLayoutPanel1.ColumnStyles
                ' Any column whose Width exceeds 100, whatever its SizeType, is switched to
                ' Absolute and given the group-box width plus 30 (210 or 230). Columns of 100 or
                ' less keep their settings.
                If sf.Width > 100 Then
                    sf.SizeType = SizeType.Absolute
                    sf.Width = CSng(i + 30)
                End If
            Next
        End Sub

    End Class

End Namespace
