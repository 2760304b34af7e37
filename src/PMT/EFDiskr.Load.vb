' Handles the form's Load event: it writes shared UI defaults, builds two FlexGrid tables and a
' chart style, loads example 1, then rescales fonts and attaches key filters. List1 is a read-only
' three-column table whose first row holds captions, while fgProb is an editable 21-by-2 grid. The
' grids are laid out before LoadExample runs, and the key handlers are attached last.
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports Geometry
Imports Helpers

Namespace PMT
Partial Public Class EFDiskr
    Inherits System.Windows.Forms.Form

    Private Sub OnFormLoad(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Dim ctrl As Control
        ' Runs first, so any property it sets that is also assigned below ends up with the value
        ' assigned below.
        ConfigureFormControls(Me)
        UiDefaults.ime_tabl = "EFDiskr"

        If UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If

        ' With KeyPreview on, the form gets key events before the focused control; AcceptButton
        ' makes Enter press Button1.
        Me.KeyPreview = True
        Me.AcceptButton = Me.Button1
        FlexchartStil(Me.FlexChart1)
        ' These three start at -1, a value no grid row or column index can take.
        _selectedIndex = -1
        RowCount = -1
        ColumnCount = -1
        Me.ML.Text = CStr(9)
        Me.Button1.Enabled = True
        Me.Vein.Visible = False
        Me.Label2.Visible = False

        With Me.List1
            .Rows.Count = 1
            .Cols.Count = 3
            ' With no fixed rows, the caption row is an ordinary row 0; it is set apart only by
            ' the accent style applied through SelectedRange below.
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            .Cols(2).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
            Me.List1.SetData(0, 0, "Äèñêðåòíûé ðàäèîêàíàë")
            Me.List1.SetData(0, 1, "Ïàðàìåòð äèñêðåòíîãî ðàäèîêàíàëà")
            Me.List1.SetData(0, 2, "Åäèíèöà èçìåðåíèÿ")
            ' SelectedRange is a form-level field; it covers row 0 from column 0 to column 2, and
            ' StyleNew gives just those cells their own style.
            SelectedRange = Me.List1.GetCellRange(0, 0, 0, .Cols.Count - 1)
            SelectedRange.StyleNew.BackColor = FlexGridHelpers.AccentColor
            SelectedRange.StyleNew.ForeColor = System.Drawing.Color.Blue
            ' Each width is the client width divided by 3, rounded by CInt: 500 pixels gives
            ' 166.67, so 167 per column and 501 in total.
            .Cols(0).Width = CInt(.ClientSize.Width / .Cols.Count)
            .Cols(1).Width = CInt(.ClientSize.Width / .Cols.Count)
            .Cols(2).Width = CInt(.ClientSize.Width / .Cols.Count)
            .AllowSorting = AllowSortingEnum.None
            .AllowEditing = False
            .HighLight = HighLightEnum.Never
            .BorderStyle = UiDefaults.DefaultBorderStyle
            With .Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = System.Drawing.SystemColors.Window
                .Editor.BackColor = System.Drawing.Color.GreenYellow
            End With
            ' Editing stays off here, so no edit-time key filter is attached to List1.
            .ContextMenuStrip = Me.ContextMenuStrip1
        End With

        With Me.fgProb
            .Cols.Count = 2
            .Rows.Count = 21
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            ' CInt rounds halves to even, so a client width of 301 gives 150.5, which becomes 150
            ' for each column.
            .Cols(0).Width = CInt(.ClientSize.Width / 2)
            .Cols(1).Width = CInt(.ClientSize.Width / 2)
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            .BorderStyle = UiDefaults.DefaultBorderStyle
            With .Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = System.Drawing.SystemColors.Window
                .Editor.BackColor = System.Drawing.Color.GreenYellow
            End With
            .HighLight = HighLightEnum.Never
            .AllowEditing = True
            .AllowSorting = AllowSortingEnum.None
            ' Row 1 rather than row 0 is selected; with Rows.Fixed at 0, row 0 is also a
            ' selectable data row.
            .Select(1, 0)
            .ContextMenuStrip = Me.ContextMenuStrip1
            .AutoClipboard = True
        End With

        ' Called only after both grids have their row and column counts, widths and styles.
        LoadExample(1)

        With Me.MenuStrip1
            ' Font objects are read-only, so a new Font is built with the same name, style and
            ' unit and only the size changed to Scale10.
            .Font = New System.Drawing.Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        Me.C1Sizer1.SplitterWidth = 8

        ' Only labels and text boxes inside TableLayoutPanel2 are rescaled; other child controls
        ' keep their font.
        For Each ctrl In Me.TableLayoutPanel2.Controls
            If TypeOf ctrl Is Label Then
                With ctrl
                    .Font = New System.Drawing.Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf ctrl Is TextBox Then
                With ctrl
                    .Font = New System.Drawing.Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
        Next

        With Me.TabControl1
            .Font = New System.Drawing.Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With Me.GroupBox1
            .Font = New System.Drawing.Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With Me.fgProb
            .Font = New System.Drawing.Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With Me.txtSumD
            .Font = New System.Drawing.Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With Me.lblSumPD
            .Font = New System.Drawing.Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With Me.Button1
            .Font = New System.Drawing.Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        ' A second pass over the same panel attaches Numein to the KeyPress event of text boxes
        ' only.
        For Each ctrl In Me.TableLayoutPanel2.Controls
            If TypeOf ctrl Is TextBox Then
                AddHandler ctrl.KeyPress, AddressOf Numein
            End If
        Next

        ' KeyPressEdit fires while a cell editor is open, so keys typed into fgProb cells go
        ' through NumeinFG instead of Numein.
        AddHandler Me.fgProb.KeyPressEdit, AddressOf NumeinFG
    End Sub

End Class
End Namespace
