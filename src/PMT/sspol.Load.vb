' Runs when the form loads and prepares an input screen. It fills the text boxes with starting
' values, replacing three of them with positive defaults from Geometry.UiDefaults, and sets up
' ServiceLevelGrid and ResultGrid as read-only one-row, two-column panels. It then rescales fonts
' to Scale10, sets the sizer layout and calls SyncGridColumnWidths. Last, it attaches Numein to
' the KeyPress event of each text box in TableLayoutPanel1.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class sspol

    Inherits System.Windows.Forms.Form


    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Geometry.UiDefaults.ActiveModule = ""
        ConfigureFormControls(Me)

        If Geometry.UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If

        ' KeyPreview lets form-level key handlers see keystrokes before the focused control does,
        ' and AcceptButton makes Enter click Button1.
        Me.KeyPreview = True
        Me.AcceptButton = Button1

        _intSetting1 = -1

        ' All six inputs are enabled first so they can be filled. Holding and setup are disabled
        ' again after their values are written, so they show defaults but can't be edited.
        ResultInput.Enabled = True
        UpperBoundInput.Enabled = True
        LowerBoundInput.Enabled = True
        HoldingInput.Enabled = True
        SetupInput.Enabled = True
        ServiceInput.Enabled = True

        ' CStr follows the current culture, so 0.05 may appear as "0,05" where the decimal
        ' separator is a comma.
        HoldingInput.Text = CStr(0.05)
        SetupInput.Text = CStr(60)
        ResultInput.Text = CStr(50)
        LowerBoundInput.Text = CStr(4)
        UpperBoundInput.Text = CStr(10)
        ServiceInput.Text = CStr(0.95)

        ChkDiffSs.Checked = True

        HoldingInput.Enabled = False
        SetupInput.Enabled = False

        QeinInput.Text = ""
        QeinInput.Focus()

        _doubleSetting1 = 0
        _floatSetting3 = 0
        _floatSetting1 = 0

        ' Each default replaces the hard-coded text only when it is greater than zero. A zero or
        ' negative value keeps 50, 4 or 10. LeadTime goes into LowerBoundInput and DemandDeviation
        ' into UpperBoundInput.
        If Geometry.UiDefaults.Demand > 0 Then
            ResultInput.Text = Format(Geometry.UiDefaults.Demand, "")
        End If

        If Geometry.UiDefaults.LeadTime > 0 Then
            LowerBoundInput.Text = Format(Geometry.UiDefaults.LeadTime, "")
        End If

        If Geometry.UiDefaults.DemandDeviation > 0 Then
            UpperBoundInput.Text = Format(Geometry.UiDefaults.DemandDeviation, "")
        End If

        _intSetting2 = -1

        ' With Rows.Fixed = 0 the single row is a normal row, so the styled range (row 0, both
        ' columns) colours both cells. Column widths split the client width 66/34; for example,
        ' 300 px gives 198 and 102.
        With ServiceLevelGrid
            .Rows.Count = 1
            .Rows.Fixed = 0
            .Cols.Count = 2
            .Cols.Fixed = 0

            Dim rg As CellRange = .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1)
            rg.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            rg.StyleNew.ForeColor = Color.Blue

            ServiceLevelGrid(0, 0) = Localization.SharedState.ServiceLevelHeader

            .Cols(0).Width = CInt(ServiceLevelGrid.ClientSize.Width * 0.66)
            .Cols(1).Width = CInt(ServiceLevelGrid.ClientSize.Width * 0.34)
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter

            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle

            With .Styles
                .Normal.Border.Style = Geometry.UiDefaults.HeaderBorderStyle
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With

            .AllowEditing = False
            .HighLight = HighLightEnum.Never
            ' Spill merging lets long text in column 0 run into column 1 when that cell is empty.
            .AllowMerging = AllowMergingEnum.Spill
            .ContextMenuStrip = ContextMenuStrip1
        End With

        With ResultGrid
            .Rows.Count = 1
            .Rows.Fixed = 0
            .Cols.Count = 2
            .Cols.Fixed = 0

            Dim rg As CellRange = .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1)
            rg.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            rg.StyleNew.ForeColor = Color.Blue

            ResultGrid(0, 0) = Localization.SharedState.ResultHeader

            ' ResultGrid column widths are taken from ServiceLevelGrid's client width, so both
            ' grids get identical columns whatever ResultGrid's own width is.
            .Cols(0).Width = CInt(ServiceLevelGrid.ClientSize.Width * 0.66)
            .Cols(1).Width = CInt(ServiceLevelGrid.ClientSize.Width * 0.34)
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter

            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle

            With .Styles
                .Normal.Border.Style = Geometry.UiDefaults.HeaderBorderStyle
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With

            .AllowEditing = False
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Spill
            .ContextMenuStrip = ContextMenuStrip1
        End With

        With MenuStrip1
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        C1Sizer1.SplitterWidth = 8

        Dim ctl As Control
        ' Only direct children of TableLayoutPanel1 are visited. Each new font keeps the old name,
        ' style and unit and changes only the size to Scale10.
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
            If TypeOf ctl Is CheckBox Then
                With ctl
                    .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
        Next

        With ServiceLevelGrid
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With ResultGrid
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With Button1
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        With C1Sizer1
            ' Column 0 of the sizer grid becomes a draggable splitter, 8 px wide as set above, and
            ' row 0 is fixed at 252.
            .Grid.Columns(0).IsSplitter = True
            .Grid.Rows(0).Size = 252
        End With

        ' Called once here, after the grids and sizer are configured, with Nothing for both
        ' arguments.
        SyncGridColumnWidths(Nothing, Nothing)

        ' Handlers are added once per text box in the panel. Running this code a second time would
        ' attach Numein twice.
        For Each ctl In TableLayoutPanel1.Controls
            If TypeOf ctl Is TextBox Then
                AddHandler ctl.KeyPress, AddressOf Numein
            End If
        Next

    End Sub

End Class
End Namespace
