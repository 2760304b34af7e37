' Prepares the Holt input form when it loads: it resets and styles the window and fills the
' smoothing parameter boxes with fixed defaults, or with saved start values where present. It then
' builds a four-column result grid and a one-column observation grid, each using its first row as
' a colored header. Finally it sets the menu, the layout panel's labels and text boxes, both grids
' and the button to one shared font size. Every load sets _sampleCount to -1 and clears
' _hasChanges, so the class's other members start from that state.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class Holt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column counter that is also used as the load loop's variable; once that loop ends it holds
    ''' the grid's column count, 4, not 0.
    ''' </summary>
    Private _columnIndex As Integer

    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ctl As Control
        Dim grd As C1FlexGrid
        Dim Rng As CellRange
        Dim grd1 As C1FlexGrid
        Dim rng1 As CellRange
        Dim mnu As MenuStrip

        Call ResetForm(Me)
        Geometry.UiDefaults.CurrentFormName = GetResourceText(2314)

        If Geometry.UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
        Me.KeyPreview = True

        Call FinishForm(Me.FlexChart1)
        Call FinishForm(Me.FlexChart2)

        Me.AcceptButton = Me.Button1

        _sampleCount = -1
        _columnIndex = 0

        Me.B00ein.Enabled = True
        Me.B10ein.Enabled = True
        Me.Alpha.Enabled = True
        Me.BETA.Enabled = True
        Me.YT.Enabled = True

        ' Default parameters
        Me.Alpha.Text = Format(0.1, GetResourceText(5492))
        Me.BETA.Text = Format(0.08, GetResourceText(5492))
        Me.B00ein.Text = Format(275.0R, GetResourceText(5492))
        Me.B10ein.Text = Format(10.88, GetResourceText(5492))
        Me.YT.Text = CStr(317)

        ' Saved parameters
        If CStr(Geometry.UiDefaults.SavedB00) <> "" Then
            Me.B00ein.Text = Format(Geometry.UiDefaults.SavedB00, GetResourceText(5492))
        End If

        If CStr(Geometry.UiDefaults.SavedB10) <> "" Then
            Me.B10ein.Text = Format(Geometry.UiDefaults.SavedB10, GetResourceText(5492))
        End If

        ' This runs after both the default of 317 and the saved values, so the box opens showing
        ' 275. The text is selected and focused, so the first keystroke replaces it.
        Me.YT.Text = CStr(275)
        Me.YT.SelectAll()
        Me.YT.Focus()

        _hasChanges = False
        Me.Button1.Enabled = True
        Me.Button1.Text = GetResourceText(5418) & Localization.SharedState.ButtonTextSuffix
        _hasChanges = False

        ' Result grid
        grd = Me.List1
        ' With no fixed rows, row 0 is an ordinary row holding the headings. Only the accent back
        ' color and blue text set below mark it as a header.
        grd.Rows.Count = 1
        grd.Rows.Fixed = 0
        grd.Cols.Count = 4
        grd.Cols.Fixed = 0
        Me.List1.SetData(0, 0, GetResourceText(7742))
        Me.List1.SetData(0, 1, GetResourceText(57656))
        Me.List1.SetData(0, 2, Localization.SharedState.List1Header2)
        Me.List1.SetData(0, 3, Localization.SharedState.List1Header3)

        ' The range covers the last row, which at this point is row 0, across all four columns.
        Rng = grd.GetCellRange(grd.Rows.Count - 1, 0, grd.Rows.Count - 1, grd.Cols.Count - 1)
        Rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
        Rng.StyleNew.ForeColor = Color.Blue

        Me.List1.AllowResizing = AllowResizingEnum.Columns
        grd.Cols(0).TextAlign = TextAlignEnum.CenterCenter
        grd.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter

        For _columnIndex = 0 To grd.Cols.Count - 1
            ' Each column gets an equal share of the client width, rounded by CInt. For example, a
            ' 402-pixel grid gives 100.5 per column, which rounds to the even 100.
            grd.Cols(_columnIndex).Width = CInt(grd.ClientSize.Width / grd.Cols.Count)
            grd.Cols(_columnIndex).TextAlign = TextAlignEnum.CenterCenter
            grd.Cols(_columnIndex).TextAlignFixed = TextAlignEnum.CenterCenter
        Next

        grd.BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
        With grd.Styles
            .EmptyArea.Border.Style = BorderStyleEnum.None
            .Fixed.Border.Style = BorderStyleEnum.Flat
            .EmptyArea.BackColor = SystemColors.Window
            .Editor.BackColor = Color.GreenYellow
        End With
        grd.AllowSorting = AllowSortingEnum.None
        grd.AllowEditing = False
        grd.HighLight = HighLightEnum.Never
        grd.ContextMenuStrip = Me.ContextMenuStrip1
        grd = Nothing

        ' Observation grid
        grd1 = Me.List2
        grd1.Rows.Count = 1
        grd1.Rows.Fixed = 0
        grd1.Cols.Count = 1
        grd1.Cols.Fixed = 0
        Me.List2.SetData(0, 0, Localization.SharedState.List2Header0)

        rng1 = grd1.GetCellRange(grd1.Rows.Count - 1, 0, grd1.Rows.Count - 1, grd1.Cols.Count - 1)
        rng1.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
        rng1.StyleNew.ForeColor = Color.Blue

        grd1.BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
        With grd1.Styles
            .Normal.Border.Style = BorderStyleEnum.None
            .EmptyArea.Border.Style = BorderStyleEnum.None
            .Fixed.Border.Style = BorderStyleEnum.Flat
            .EmptyArea.BackColor = SystemColors.Window
            .Editor.BackColor = Color.GreenYellow
        End With
        grd1.AllowSorting = AllowSortingEnum.None
        grd1.AllowEditing = False
        grd1.HighLight = HighLightEnum.Never
        ' With only a vertical scrollbar, the single column never scrolls sideways.
        grd1.ScrollBars = ScrollBars.Vertical
        grd1.ContextMenuStrip = Me.ContextMenuStrip1
        grd1 = Nothing

        Me.lblBeobachtungswert.Text = GetResourceText(116926)
        _hasChanges = False

        mnu = Me.MenuStrip1
        mnu.Font = New System.Drawing.Font(mnu.Font.Name, Geometry.UiDefaults.Scale10, mnu.Font.Style, mnu.Font.Unit)
        mnu.AutoSize = True
        mnu = Nothing

        Me.C1Sizer1.SplitterWidth = 8
        Me.FlexChart2.ContextMenuStrip = Me.ContextMenuStrip2

        ' Only direct children of the layout panel that are labels or text boxes are resized;
        ' other controls in it keep their fonts.
        For Each ctl In Me.TableLayoutPanel1.Controls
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
        Next ctl

        ' Each new font keeps the old face, style and unit and changes only the size, to Scale10.
        With Me.List1
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With Me.List2
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With Me.Button1
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

    End Sub

End Class
End Namespace
