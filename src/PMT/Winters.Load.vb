' Sets up the Winters form when it loads, before the user enters anything. It shows either 4 or 12
' factor boxes according to the stored season length, and fills the factor, level, trend and
' smoothing-parameter inputs from the defaults in Geometry.UiDefaults. It then lays out the two
' grids with a single styled first row each and rescales fonts from Scale10. Last, it adds the
' shared hover handlers and the Numein key filter to the controls.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class Winters
        Inherits Form

        ''' <summary>
        ''' Runs once per form instance through the Load event, so the AddHandler calls below attach
        ''' each handler only once.
        ''' </summary>
        Private Sub ConfigureControls(sender As Object, e As EventArgs) Handles Me.Load
            Dim indC As Integer
            Dim ctrl As Control
            Dim lastRow As CellRange
            Dim headerRow As CellRange

            ResetForm(Me)
            Geometry.UiDefaults.ActiveMethod = ""
            If Geometry.UiDefaults.StartMaximized Then
                WindowState = FormWindowState.Maximized
            End If
            KeyPreview = True
            AcceptButton = Button1
            FinishForm(FlexChart2)
            FinishForm(FlexChart1)
            ' Clears the stored period count and input path so that each time the form opens, it
            ' starts without any data from an earlier run.
            _periodCount = -1
            _inputPath = ""
            indC = 0
            NZein.Enabled = True
            B00EIN.Enabled = True
            B10EIN.Enabled = True
            Alpha.Enabled = True
            Beta.Enabled = True
            Gamma.Enabled = True
            Yt.Enabled = True
            Button1.Text = "" & Localization.SharedState.ForecastCaption
            ' Only season lengths of 4 or 12 are accepted. For any other value (for example 7),
            ' NZein is left blank and the form falls back to 4 factor rows.
            If Geometry.UiDefaults.SeasonLength = 4 Or Geometry.UiDefaults.SeasonLength = 12 Then
                NZein.Text = Format(Geometry.UiDefaults.SeasonLength, "")
                _fixedRowCount = Geometry.UiDefaults.SeasonLength
            Else
                NZein.Text = ""
                _fixedRowCount = 4
            End If
            Sf1.Visible = True
            Sf2.Visible = True
            Sf3.Visible = True
            Sf4.Visible = True
            ' Because of the branch above, a count greater than 4 can only be 12. So this either
            ' shows all of Sf5–Sf12 and their labels, or hides all of them.
            If _fixedRowCount > 4 Then
                Sf5.Visible = True
                Sf6.Visible = True
                Sf7.Visible = True
                Sf8.Visible = True
                Sf9.Visible = True
                Sf10.Visible = True
                Sf11.Visible = True
                Sf12.Visible = True
                Faktlab5.Visible = True
                Faktlab6.Visible = True
                Faktlab7.Visible = True
                Faktlab8.Visible = True
                Faktlab9.Visible = True
                Faktlab10.Visible = True
                Faktlab11.Visible = True
                Faktlab12.Visible = True
            Else
                Sf5.Visible = False
                Sf6.Visible = False
                Sf7.Visible = False
                Sf8.Visible = False
                Sf9.Visible = False
                Sf10.Visible = False
                Sf11.Visible = False
                Sf12.Visible = False
                Faktlab5.Visible = False
                Faktlab6.Visible = False
                Faktlab7.Visible = False
                Faktlab8.Visible = False
                Faktlab9.Visible = False
                Faktlab10.Visible = False
                Faktlab11.Visible = False
                Faktlab12.Visible = False
            End If
            Alpha.Text = Format(0.2, "")
            Beta.Text = Format(0.1, "")
            Gamma.Text = Format(0.3, "")
            ' Each of these boxes is overwritten only when the stored value converts to non-empty
            ' text. Otherwise it keeps whatever text it already had.
            If CStr(Geometry.UiDefaults.InitialLevel) <> "" Then
                B00EIN.Text = Format(Geometry.UiDefaults.InitialLevel, "")
            End If
            If CStr(Geometry.UiDefaults.InitialTrend) <> "" Then
                B10EIN.Text = Format(Geometry.UiDefaults.InitialTrend, "")
            End If
            ' A zero in element 1 means no factors were saved, so every visible factor is set to
            ' 1. Element 0 is never read. SavedFactors must be a Single array with at least
            ' _fixedRowCount + 1 elements, or the cast or the index throws.
            If CType(Geometry.UiDefaults.SavedFactors, Single())(1) = 0 Then
                For indC = 1 To _fixedRowCount
                    _coefficients(indC) = 1
                Next
            Else
                For indC = 1 To _fixedRowCount
                    _coefficients(indC) = CType(Geometry.UiDefaults.SavedFactors, Single())(indC)
                Next
            End If
            ' All twelve boxes are filled, even when only four are visible. With 4 rows, entries 5
            ' to 12 are not set above, so the hidden boxes show whatever _coefficients already
            ' held at those positions.
            Sf1.Text = Format(_coefficients(1), "")
            Sf2.Text = Format(_coefficients(2), "")
            Sf3.Text = Format(_coefficients(3), "")
            Sf4.Text = Format(_coefficients(4), "")
            Sf5.Text = Format(_coefficients(5), "")
            Sf6.Text = Format(_coefficients(6), "")
            Sf7.Text = Format(_coefficients(7), "")
            Sf8.Text = Format(_coefficients(8), "")
            Sf9.Text = Format(_coefficients(9), "")
            Sf10.Text = Format(_coefficients(10), "")
            Sf11.Text = Format(_coefficients(11), "")
            Sf12.Text = Format(_coefficients(12), "")
            Yt.Text = ""
            Button1.Enabled = True

            ' List1 is a single-row, six-column grid with no fixed rows. Its row 0 is given the
            ' accent colours so it acts as a header, and only columns 4 and 5 get captions.
            With List1
                .Cols.Count = 6
                .Rows.Count = 1
                .Rows.Fixed = 0
                .Cols.Fixed = 0
                lastRow = .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1)
                lastRow.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                lastRow.StyleNew.ForeColor = Color.Blue
                List1(0, 0) = ""
                List1(0, 1) = ""
                List1(0, 2) = ""
                List1(0, 3) = ""
                List1(0, 4) = Localization.SharedState.Column4Header
                List1(0, 5) = Localization.SharedState.Column5Header
                For indC = 0 To .Cols.Count - 1
                    ' Splits the client width evenly and rounds with CInt. A 600-pixel grid gives
                    ' 100 per column. A 605-pixel grid gives 100.83, rounded to 101, so the
                    ' columns total 606.
                    .Cols(indC).Width = CInt(.ClientSize.Width / .Cols.Count)
                    .Cols(indC).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(indC).TextAlignFixed = TextAlignEnum.CenterCenter
                Next
                .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                ' This later assignment decides the final border, replacing the None value set a
                ' few lines earlier.
                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                .HighLight = HighLightEnum.Never
                .AllowEditing = False
                .AllowSorting = AllowSortingEnum.None
                .ContextMenuStrip = GridContextMenuStrip
            End With

            ' The column count is not set here, so List2 keeps its existing columns. Even so, only
            ' column 0 is widened to the full client width.
            With List2
                .Rows.Count = 1
                .Rows.Fixed = 0
                .Cols.Fixed = 0
                ' The header range spans every existing column, so all cells of row 0 get the
                ' accent colours, not just the one that receives the caption.
                headerRow = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                headerRow.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                headerRow.StyleNew.ForeColor = Color.Blue
                List2(0, 0) = Localization.SharedState.DataHeader
                .Cols(0).Width = .ClientSize.Width
                With .Styles
                    .Normal.Border.Style = BorderStyleEnum.None
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .AllowEditing = False
                .AllowSorting = AllowSortingEnum.None
                .ScrollBars = ScrollBars.Vertical
                .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
                .HighLight = HighLightEnum.Never
                .ContextMenuStrip = GridContextMenuStrip
            End With

            FlexChart1.ContextMenuStrip = ChartContextMenuStrip

            With MenuStrip1
                ' Rebuilds the font at the Scale10 size while keeping its name, style and unit.
                ' The same pattern is repeated for the other controls below.
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                .AutoSize = True
            End With

            ' Only direct children of TableLayoutPanel1 are visited, so labels or text boxes
            ' inside nested containers keep their original font.
            For Each ctrl In TableLayoutPanel1.Controls
                If TypeOf ctrl Is Label Then
                    With ctrl
                        .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                    End With
                End If
                If TypeOf ctrl Is TextBox Then
                    With ctrl
                        .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                    End With
                End If
            Next

            With List1
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With List2
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With TabControl1
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Button1
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                ' With AutoSize on, the 120 by 30 size set below acts as a starting size; the
                ' button can still grow to fit its caption at the scaled font.
                .AutoSize = True
            End With
            With Button1
                .UseVisualStyleBackColor = False
                .FlatStyle = FlatStyle.Flat
                .FlatAppearance.BorderSize = 1
                .FlatAppearance.BorderColor = CType(Geometry.UiDefaults.ButtonBorderColor, Color)
                .BackColor = CType(Geometry.UiDefaults.ButtonBackColor, Color)
                .Width = 120
                .Height = 30
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                .AutoSize = True
                AddHandler .MouseEnter, AddressOf Helpers.FlexGridHelpers.ButtonMouseEnter
                AddHandler .MouseLeave, AddressOf Helpers.FlexGridHelpers.ButtonMouseLeave
            End With

            ' Called directly with Nothing for both sender and arguments. It runs after the grids
            ' and fonts above are set up, so their final sizes are already in place.
            FitColumnsToWidth(Nothing, Nothing)

            ' Numein is attached to the KeyPress event of every TextBox directly in the panel,
            ' including NZein, B00EIN, B10EIN, the smoothing parameters, Yt and the factor boxes.
            For Each ctrl In TableLayoutPanel1.Controls
                If TypeOf ctrl Is TextBox Then
                    AddHandler ctrl.KeyPress, AddressOf Numein
                End If
            Next
        End Sub
    End Class
End Namespace
