' Prepares the export form when it first loads: it places the window, calls Beispiel(1) and shows
' the resulting height and bound fields in text boxes, then configures nine FlexGrid controls. The
' grids share one pattern: no fixed rows or columns, column widths split from the client width,
' flat styling, no sorting or highlight, and one shared context menu. After that it fills two
' numeric tables with preset values, styles the chart, scales the menu, panel, tab, label and grid
' fonts to one size, and sizes columns. Only at the end is NumeinFG attached to the key-press
' editing of the six editable grids, so that handler is wired only after every grid is fully set
' up.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class ExportForm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Bound to the form's Load event, so it runs once per form instance before the form is
        ''' first shown; every grid, table and font below is ready before the user can interact.
        ''' </summary>
        Private Sub SetupGrids(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

            Dim col As Integer
            Dim row As Integer, slot As Integer, series As Integer

            ' KeyPreview lets the form receive key events before the focused control does.
            CenterForm(Me)
            ' Stores the localized module caption in the shared UI defaults, where other code can
            ' read which module is active.
            Geometry.UiDefaults.CurrentModule = GetLocalizedString(30786)
            If Geometry.UiDefaults.StartMaximized Then
                Me.WindowState = FormWindowState.Maximized
            End If
            Me.KeyPreview = True

            Geometry.UiDefaults.CurrentModule = GetLocalizedString(30786)
            CenterForm(Me)
            If Geometry.UiDefaults.StartMaximized Then
                Me.WindowState = FormWindowState.Maximized
            End If
            Me.KeyPreview = True

            ' Runs before the text boxes are filled, so the fields read below hold whatever state
            ' exists after this call.
            Beispiel(1)

            Me.PerBox.Text = Format(_lastHeight, "")
            Me.ProdBox.Text = Format(_bounds(1), "")
            Me.ProdBox2.Text = Format(_bounds(2), "")
            ' Only entries 1 and 2 of _bounds are used here; for example 3 and 4 give a column sum
            ' of 7.
            _columnSum = _bounds(1) + _bounds(2)

            ' Daten0 keeps its designer column count, and each column gets an equal share of the
            ' client width. For example, 600 pixels over 4 columns gives 150 each. CInt rounds, so
            ' 500 over 3 gives 167 per column and 501 in total, slightly wider than the client
            ' area.
            With Me.Daten0
                .Rows.Fixed = 0
                .Cols.Fixed = 0
                For col = 0 To .Cols.Count - 1
                    .Cols(col).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(col).TextAlignFixed = TextAlignEnum.CenterCenter
                    .Cols(col).Width = CInt(.ClientSize.Width / .Cols.Count)
                Next
                ' The control's outer border uses the base-controls enum, which differs from the
                ' cell-style BorderStyleEnum used just below, hence the fully qualified name.
                .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    ' A cell being edited is painted in this colour, so active input stands out.
                    .Editor.BackColor = Color.GreenYellow
                End With
                .AllowSorting = AllowSortingEnum.None
                ' With highlighting off, selected cells look like all others.
                .HighLight = HighLightEnum.Never
                .ContextMenuStrip = Me.ContextMenuStrip1
            End With

            With Me.Daten1
                .Rows.Fixed = 0
                .Cols.Fixed = 0
                For col = 0 To .Cols.Count - 1
                    .Cols(col).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(col).TextAlignFixed = TextAlignEnum.CenterCenter
                    .Cols(col).Width = CInt(.ClientSize.Width / .Cols.Count)
                Next
                .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .AllowSorting = AllowSortingEnum.None
                .HighLight = HighLightEnum.Never
                .ContextMenuStrip = Me.ContextMenuStrip1
                .EndUpdate()
            End With

            With Me.Daten2
                ' The column count is set before the width loop, so the loop divides by 7; 700
                ' pixels gives 100 per column.
                .Cols.Count = 7
                .Rows.Fixed = 0
                .Cols.Fixed = 0
                For col = 0 To .Cols.Count - 1
                    .Cols(col).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(col).TextAlignFixed = TextAlignEnum.CenterCenter
                    .Cols(col).Width = CInt(.ClientSize.Width / .Cols.Count)
                Next
                .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .AllowSorting = AllowSortingEnum.None
                .HighLight = HighLightEnum.Never
                .ContextMenuStrip = Me.ContextMenuStrip1
                .EndUpdate()
            End With

            With Me.Konstanten0
                ' Column 0 gets width 0 and is hidden, while the other shares add up to 1.0. For
                ' example, 400 pixels gives 0, 80, 220 and 100.
                .Cols.Count = 4
                .Cols.Fixed = 0
                .Rows.Fixed = 0
                .Cols(3).TextAlign = TextAlignEnum.LeftCenter
                .Cols(0).Width = 0
                .Cols(1).Width = CInt(.ClientSize.Width * 0.2)
                .Cols(2).Width = CInt(.ClientSize.Width * 0.55)
                .Cols(3).Width = CInt(.ClientSize.Width * 0.25)
                .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .AllowSorting = AllowSortingEnum.None
                .HighLight = HighLightEnum.Never
                ' Spill merging lets long text run into empty neighbouring cells instead of being
                ' cut off.
                .AllowMerging = AllowMergingEnum.Spill
                .ContextMenuStrip = Me.ContextMenuStrip1
            End With

            With Me.Konstanten1
                .Cols.Count = 4
                .Cols.Fixed = 0
                .Rows.Fixed = 0
                .Cols(3).TextAlign = TextAlignEnum.LeftCenter
                .Cols(0).Width = 0
                .Cols(1).Width = CInt(.ClientSize.Width * 0.2)
                .Cols(2).Width = CInt(.ClientSize.Width * 0.55)
                .Cols(3).Width = CInt(.ClientSize.Width * 0.25)
                .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .AllowSorting = AllowSortingEnum.None
                .HighLight = HighLightEnum.Never
                .AllowMerging = AllowMergingEnum.Spill
                .ContextMenuStrip = Me.ContextMenuStrip1
            End With

            With Me.Konstanten2
                .Cols.Count = 4
                .Cols.Fixed = 0
                .Rows.Fixed = 0
                .Cols(3).TextAlign = TextAlignEnum.LeftCenter
                ' Here column 0 is visible, and the shares add up to 1.0. For example, 400 gives
                ' 140, 80, 80 and 100, which totals 400.
                .Cols(0).Width = CInt(.ClientSize.Width * 0.35)
                .Cols(1).Width = CInt(.ClientSize.Width * 0.2)
                .Cols(2).Width = CInt(.ClientSize.Width * 0.2)
                .Cols(3).Width = CInt(.ClientSize.Width * 0.25)
                .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .AllowSorting = AllowSortingEnum.None
                .HighLight = HighLightEnum.Never
                .AllowMerging = AllowMergingEnum.Spill
                .ContextMenuStrip = Me.ContextMenuStrip1
            End With

            ' List1 is read-only with one column that spans the full client width.
            With Me.List1
                .AllowEditing = False
                .Cols.Count = 1
                .Cols.Fixed = 0
                .Rows.Fixed = 0
                .Cols(0).Width = .ClientSize.Width
                .Cols(0).TextAlign = TextAlignEnum.LeftCenter
                For col = 0 To .Cols.Count - 1
                    .Cols(col).Width = CInt(.ClientSize.Width / .Cols.Count)
                Next
                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .AllowSorting = AllowSortingEnum.None
                .HighLight = HighLightEnum.Never
                .AllowMerging = AllowMergingEnum.Spill
                .ContextMenuStrip = Me.ContextMenuStrip1
            End With

            ' List20 and List21 are read-only four-column lists with equal widths; List20 uses the
            ' themed border, while List21 takes the border from the UI defaults.
            With Me.List20
                .AllowSorting = AllowSortingEnum.None
                .AllowEditing = False
                .Cols.Count = 4
                .Rows.Fixed = 0
                .Cols.Fixed = 0
                For col = 0 To .Cols.Count - 1
                    .Cols(col).Width = CInt(.ClientSize.Width / .Cols.Count)
                Next
                .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .AllowSorting = AllowSortingEnum.None
                .HighLight = HighLightEnum.Never
                .ContextMenuStrip = Me.ContextMenuStrip1
                ' The list's cells draw with its normal style, so they all wrap.
                .Styles.Normal.WordWrap = True
            End With

            With Me.List21
                .AllowSorting = AllowSortingEnum.None
                .AllowEditing = False
                .Cols.Count = 4
                .Rows.Fixed = 0
                .Cols.Fixed = 0
                For col = 0 To .Cols.Count - 1
                    .Cols(col).Width = CInt(.ClientSize.Width / .Cols.Count)
                Next
                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                With .Styles
                    .EmptyArea.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .AllowSorting = AllowSortingEnum.None
                .HighLight = HighLightEnum.Never
                .ContextMenuStrip = Me.ContextMenuStrip1
                .Styles.Normal.WordWrap = True
            End With

            ' Fills rows 1 to 6 and slots 1 to 24 of _floatTable7, which is 144 cells set to 999;
            ' index 0 in either dimension is not touched.
            For row = 1 To 6
                For slot = 1 To 24
                    _floatTable7(row, slot) = 999
                Next
            Next

            ' Fills series 1 and 2 across slots 1 to 24 of _floatTable4, which is 48 cells set to
            ' 99999, again starting from index 1.
            For series = 1 To 2
                For slot = 1 To 24
                    _floatTable4(series, slot) = 99999
                Next
            Next

            ApplyChartStyle(Me.FlexChart1)
            ResetHelperState()

            With Me.MenuStrip1
                ' The font is rebuilt with the same name, style and unit, with only the size taken
                ' from Scale10. AutoSize lets the strip grow to fit the new size.
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                .AutoSize = True
            End With

            ' Only labels and text boxes that are direct children of the panel are rescaled;
            ' controls nested in inner containers and other control types keep their font.
            For Each ctl As Control In Me.TableLayoutPanel1.Controls
                If TypeOf ctl Is Label Then
                    With ctl
                        .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                    End With
                End If
                If TypeOf ctl Is TextBox Then
                    With ctl
                        .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                    End With
                End If
            Next

            ' The tab controls and Label1 sit outside that panel, so each one is scaled on its
            ' own.
            With Me.TabControl1
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Me.TabControl2
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Me.TabControl3
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Me.Label1
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With

            ' The grid fonts are changed after the grid layout above, so row heights and cell text
            ' use the scaled size from here on.
            With Me.Daten0
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Me.Daten1
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Me.Daten2
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Me.Konstanten0
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Me.Konstanten1
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Me.Konstanten2
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Me.List1
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Me.List20
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With
            With Me.List21
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With

            ' The column-sizing handler is called directly with no sender or event data. It runs
            ' after every font change, so it sees the final sizes.
            AutoSizeColumns(Nothing, Nothing)
            BuildFlowDiagram()

            ' The numeric key handler goes only to the data and constants grids; the three lists
            ' do not allow editing and get no handler. Adding it here in Load attaches it once per
            ' form instance.
            AddHandler Me.Daten0.KeyPressEdit, AddressOf NumeinFG
            AddHandler Me.Daten1.KeyPressEdit, AddressOf NumeinFG
            AddHandler Me.Daten2.KeyPressEdit, AddressOf NumeinFG
            AddHandler Me.Konstanten0.KeyPressEdit, AddressOf NumeinFG
            AddHandler Me.Konstanten1.KeyPressEdit, AddressOf NumeinFG
            AddHandler Me.Konstanten2.KeyPressEdit, AddressOf NumeinFG

        End Sub

    End Class
End Namespace
