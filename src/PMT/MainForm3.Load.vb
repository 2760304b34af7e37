' Sets up the main form on load and filters what can be typed into the glsys grid. It reads two
' counts from the nauf and nmasch text boxes, labels and sizes glsys from them, and sizes the
' sizer row to fit it. It then styles glsys and the read-only List1, rescales fonts, and only at
' the end attaches NumeinFG. NumeinFG checks each key typed in a glsys cell editor and flags
' rejected keys through ErrorProvider1.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class MainForm3
        Inherits Form

        ''' <summary>
        ''' Count read from nauf; glsys gets this many columns plus two, the label column and one
        ''' trailing column.
        ''' </summary>
        Private _rowCount As Integer
        ''' <summary>
        ''' Count read from nmasch; glsys gets this many rows plus two, and the sizer row height is
        ''' derived from it.
        ''' </summary>
        Private _columnCount2 As Integer
        Private _scaleFactor As Single
        Private _selectedIndex As Integer
        ''' <summary>
        ''' Starts at 1 on load and is shown in txtStation.
        ''' </summary>
        Private ActiveTabIndex As Integer

        ''' <summary>
        ''' Sets up the form: sizes glsys from the counts in nauf and nmasch, styles both grids,
        ''' scales fonts and finally attaches the key filter for grid edits.
        ''' </summary>
        Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles Me.Load
            Dim i As Integer
            Dim headerRange As CellRange

            ForwardToExternalHandler(Me)

            Geometry.UiDefaults.CurrentTitle = ""
            If Geometry.UiDefaults.StartMaximized Then
                WindowState = FormWindowState.Maximized
            End If
            ' The form receives key events before the focused control does.
            KeyPreview = True

            MIPanschalten()
            LoadExample(1)

            ActiveTabIndex = 1
            txtStation.Text = ActiveTabIndex.ToString()
            txtTaktzeit.Text = _scaleFactor.ToString()

            ' These boxes are read only after MIPanschalten and LoadExample have run. CInt throws
            ' on empty or non-numeric text, and this read is outside the Try below.
            _rowCount = CInt(nauf.Text)
            _columnCount2 = CInt(nmasch.Text)

            ' Both ends of the header row stay blank: the corner cell and the last column.
            glsys(0, 0) = ""
            glsys(0, _rowCount + 1) = ""

            ' Column 0 numbers the data rows, so nmasch 3 puts "1", "2" and "3" in rows 1 to 3 and
            ' leaves row 4 blank.
            For i = 1 To _columnCount2
                glsys(i, 0) = "" & Format(i, "")
            Next
            glsys(_columnCount2 + 1, 0) = ""

            ' Row 0 numbers the data columns from 1 to nauf.
            For i = 1 To _rowCount
                glsys(0, i) = i.ToString()
            Next

            Button1.Text = ""
            ' -1 lies outside every row and column index.
            _selectedIndex = -1

            ' The sizer row is made as tall as all glsys rows, so row height 20 and nmasch 3 give
            ' 100. This matters because glsys shows no scroll bars.
            C1Sizer1.Grid.Rows(1).Size = glsys.Rows(0).HeightDisplay * (_columnCount2 + 2)

            With glsys
                .Cols.Fixed = 0
                ' With nauf 5 and nmasch 3, the grid has 7 columns and 5 rows. There are no fixed
                ' rows or columns, so the labels are ordinary cells. This is why NumeinFG skips
                ' column 0 itself.
                .Cols.Count = _rowCount + 2
                .Rows.Count = _columnCount2 + 2
                .Rows.Fixed = 0
                .ScrollBars = System.Windows.Forms.ScrollBars.None
                .Cols(0).TextAlign = TextAlignEnum.LeftCenter
                .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                For i = 1 To .Cols.Count - 1
                    .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
                Next
                .AllowSorting = AllowSortingEnum.None
                .HighLight = HighLightEnum.Never
                .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .Styles.EmptyArea.BackColor = SystemColors.Window
                .ContextMenuStrip = ContextMenuStrip1
                ' The header row, across every column, gets its own new style with the accent back
                ' colour and blue text.
                headerRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                headerRange.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                headerRange.StyleNew.ForeColor = Color.Blue
            End With

            With List1
                .Cols.Fixed = 0
                ' List1 starts empty with four columns and does not accept edits.
                .Rows.Count = 0
                .Cols.Count = 4
                .Rows.Fixed = 0
                .ScrollBars = System.Windows.Forms.ScrollBars.Both
                .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                For i = 1 To .Cols.Count - 1
                    .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
                Next
                .AllowSorting = AllowSortingEnum.None
                .HighLight = HighLightEnum.Never
                .AllowEditing = False
                ' Spill lets long text run into empty cells beside it.
                .AllowMerging = AllowMergingEnum.Spill
                .HighLight = HighLightEnum.Never
                .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .ContextMenuStrip = ContextMenuStrip1
            End With

            RunSharedInitializer()
            InvokeSharedHandler(FlexChart1)

            Try
                With MenuStrip1
                    ' Each new Font keeps the name, style and unit and changes only the size. If
                    ' any step throws, the fonts after it keep their size and loading still goes
                    ' on.
                    .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                    .AutoSize = True
                End With
                With TabControl1
                    .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With

                ' Only Labels and TextBoxes directly inside TableLayoutPanel3 are rescaled.
                For Each ctrl As Control In TableLayoutPanel3.Controls
                    If TypeOf ctrl Is Label Then
                        With ctrl
                            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                        End With
                    End If
                    If TypeOf ctrl Is TextBox Then
                        With ctrl
                            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                        End With
                    End If
                Next

                With glsys
                    .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
                With List1
                    .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
                With Button1
                    .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                    .AutoSize = True
                End With
            Catch ex As Exception
            End Try

            AutoSizeColumns(Nothing, Nothing)
            ' The handler is attached only after the grid is built.
            AddHandler glsys.KeyPressEdit, AddressOf NumeinFG
        End Sub

        Public Sub NumeinFG(ByVal sender As Object, ByVal e As KeyPressEditEventArgs)
            ' Any earlier error is cleared on each keystroke, so it disappears once a valid key is
            ' typed.
            ErrorProvider1.SetError(glsys.Editor, "")

            ' Column 0 holds the row labels and accepts any key.
            If e.Col = 0 Then
                Exit Sub
            End If

            ' Digits and control keys such as backspace are let through. The character in
            ' Geometry.UiDefaults.DefaultValue is allowed only while the editor text does not
            ' already contain it. With "12" in the editor it is accepted once, and a second
            ' attempt is rejected.
            If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And glsys.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1) Then
                Exit Sub
            End If

            ErrorProvider1.SetError(glsys.Editor, Localization.SharedState.OkOnly2)
            ' Marking the key handled discards it, so the cell text stays unchanged.
            e.Handled = True
        End Sub
    End Class
End Namespace
