' Puts the form into its starting state when it loads. It clears the result labels and charts,
' fills the input boxes and their matching fields with default numbers, and sets up the scroll
' bars, the two grids and the three charts. It then applies the saved status-bar style and menu
' font size, lays the form out once, and attaches numeric key filters to the text boxes. The
' result area starts empty (AnzPunkte is 0), so nothing from an earlier run is shown until a new
' calculation fills it.
Namespace PMT
Partial Class rsqtSmehrstufig
    Inherits System.Windows.Forms.Form

    Private Sub rsqpolnorm_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctl As Control
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid
        Dim status As C1.Win.C1Ribbon.C1StatusBar
        Dim menue As MenuStrip

        LastAnw = ""
        Texte_laden()
        If FensterMaximized Then Me.WindowState = FormWindowState.Maximized
        Me.KeyPreview = True
        Me.AcceptButton = Me.btnBerechnen

        Diagramm1.Visible = False
        Diagramm1.Reset()
        Diagramm2.Visible = False
        Diagramm2.Reset()

        End_Restart.Visible = True
        RepWz.Visible = True
        ultool_ReportWizard.Visible = True
        txtStart.ReadOnly = True

        ' These first values for txtER and txtSR are overwritten further down. With ERdown 20 and
        ' SRdown 5, VRdown is 25, ER becomes 20*5 = 100 and VR becomes 25*5 = 125. txtSR then
        ' shows Sqrt(125) ≈ 11.18, while the SR field keeps the 30 set here.
        txtER.Text = CStr(100)
        ER = 100
        txtSR.Text = CStr(30)
        SR = 30
        txtAnzahl.Text = CStr(1000)
        txtWert.Text = CStr(350)
        txtStufen.Text = CStr(1)
        txtC1oben.Text = CStr(1)
        C1oben = 1
        txtDauer.Text = CStr(120)
        ' txtWBZ is set three times (8, then 1, then 1), so its final text is 1, the same value as
        ' numWBZLieferant.
        txtWBZ.Text = CStr(8)
        txtStart.Text = CStr(0.0)
        txtWBZ.Text = CStr(1)
        txtBemerkung.Text = Nothing
        AnzRet = 5
        txtAnzRet.Text = CStr(AnzRet)
        txtSicherheit.Text = Format(0.95, "")
        txtC1unten.Text = Format(1, "")
        ERdown = 20
        SRdown = 5
        VRdown = CSng(SRdown ^ 2)
        txtERdown.Text = Format(ERdown, "")
        txtSRdown.Text = Format(SRdown, "")
        ER = ERdown * 5
        VR = VRdown * 5
        txtER.Text = Format(ER, "")
        txtSR.Text = Format(Math.Sqrt(VR), "")
        ' This replaces the 1 written to txtC1unten a few lines earlier, so the box and the
        ' C1unten field both end at 1.1.
        txtC1unten.Text = CStr(1.1)
        C1unten = 1.1
        txtWBZ.Text = CStr(1)
        numWBZLieferant = 1

        ' Row 0 of uwbesch is left blank and row 1 gets the pair 10 and 1. These entries are in
        ' place before SummeausgebenL runs.
        uwbesch(0, 0) = ""
        uwbesch(0, 1) = ""
        uwbesch(1, 0) = Format(10, "")
        uwbesch(1, 1) = Format(1.0, "")
        SummeausgebenL()

        ' In each scroll-bar block, Minimum and Maximum are set before Value. The seeded text
        ' values (1, 350 and 1000) therefore fall inside the new ranges when Value is assigned.
        With sbStufen
            .Minimum = 1
            .Maximum = 100
            .Value = CInt(Val(txtStufen.Text))
        End With

        With sbWert
            .Minimum = -1000
            .Maximum = 10000
            .Value = CInt(Val(txtWert.Text))
            .LargeChange = 50
            .SmallChange = 1
        End With

        With sbAnzahl
            .Minimum = 1
            .Maximum = 2000
            .Value = CInt(Val(txtAnzahl.Text))
            .LargeChange = 100
            .SmallChange = 1
        End With

        ' uwAusgabe is a read-only output list: editing is off and highlighting is never shown. It
        ' has two unfixed columns, and column 0 is as wide as the whole control. Spill merging
        ' lets long text in column 0 run on into an empty cell beside it.
        With uwAusgabe
            .Rows.Fixed = 0
            .Cols.Count = 2
            .Cols.Fixed = 0
            .ScrollBars = ScrollBars.Vertical
            .Select(0, 0, 0, 0)
            uwAusgabe(0, 0) = ""
            .Cols(0).Width = uwAusgabe.Size.Width
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
            ' This second assignment replaces the XpThemes border set on the line before, so
            ' ListBorderStyle is the one that takes effect.
            .BorderStyle = ListBorderStyle
            With .Styles
                .Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
                .Fixed.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
                .Normal.BackColor = Color.White
                .Highlight.BackColor = SystemColors.Highlight
            End With
            .AllowEditing = False
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Spill
            .Font = Listenschrift
        End With

        grid = uwbesch
        grid.Rows.Count = 11
        grid.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grid.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grid.Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grid.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        ' The / operator gives a Double, which is converted to the integer width. For a control
        ' 301 pixels wide, each column gets 150.5, which rounds to 150.
        grid.Cols(0).Width = grid.Size.Width / 2
        grid.Cols(1).Width = grid.Size.Width / 2
        With grid.Styles
            .Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
            .Fixed.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
            .Normal.BackColor = Color.White
            .Highlight.BackColor = SystemColors.Highlight
        End With
        grid.Font = Listenschrift
        grid.Enabled = True
        grid = Nothing

        With Diagramm1
            .Font = Diagrammschrift
            .ChartArea.AxisX.UnitMajor = 1
        End With

        ' Diagramm2 is reset, set up as a bar chart with its Y axis starting at 0, hidden, and
        ' left with no data series until a result is drawn.
        With Diagramm2
            Diagramm2.Reset()
            .Header.Visible = True
            .Header.Style.Font = New Font("verdana", 14)
            .Header.Text = ""
            .ChartGroups(0).ChartType = C1.Win.C1Chart.Chart2DTypeEnum.Bar
            .ChartArea.AxisX.AnnoFormat = CType(2, C1.Win.C1Chart.FormatEnum)
            .ChartArea.AxisX.GridMajor.Visible = True
            .ChartArea.AxisX.TickMajor = CType(2, C1.Win.C1Chart.TickMarksEnum)
            .ChartArea.AxisX.UnitMajor = 1
            .ChartArea.AxisX.Font = New Font("verdana", 12)
            .ChartArea.AxisY.AnnoFormat = CType(2, C1.Win.C1Chart.FormatEnum)
            .ChartArea.AxisY.GridMajor.Visible = True
            .ChartArea.AxisY.TickMajor = CType(2, C1.Win.C1Chart.TickMarksEnum)
            .ChartArea.AxisY.Font = New Font("verdana", 12)
            .ChartArea.AxisX.Text = ""
            .ChartArea.AxisY.Text = ""
            .Visible = False
            .ChartGroups(0).ChartData.SeriesList.Clear()
            .ChartArea.AxisY.Min = 0
            .Visible = False
            .Font = Diagrammschrift
            .ChartGroups(0).ChartData.SeriesList.Clear()
        End With

        ' GCC1 is reset and set up as an XY plot with its legend on the right (east) side. Its
        ' series list is cleared so it starts empty.
        With GCC1
            GCC1.Reset()
            .Legend.Visible = True
            .Legend.Compass = C1.Win.C1Chart.CompassEnum.East
            .Header.Visible = True
            .Header.Style.Font = New Font("verdana", 14)
            .Header.Text = ""
            .ChartGroups(0).ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot
            With .ChartArea.AxisX
                .AnnoFormat = CType(2, C1.Win.C1Chart.FormatEnum)
                .GridMajor.Visible = True
            End With
            With .ChartArea.AxisY
                .AnnoFormat = CType(2, C1.Win.C1Chart.FormatEnum)
                .GridMajor.Visible = True
            End With
            With .ChartArea
                .AxisX.Text = ""
                .AxisY.Text = ""
                .AxisX.UnitMajor = 1
                .AxisX.Font = New Font("verdana", 12)
                .AxisY.Font = New Font("verdana", 12)
            End With
            .Font = Diagrammschrift
            .ChartGroups(0).ChartData.SeriesList.Clear()
        End With

        AnzPunkte = 0
        lblUeberschrift.Text = ""
        lblErgebnis1.Text = Nothing
        lblErgebnis2.Text = Nothing
        lblHinweis.Text = ""
        lblErgebnis3.Text = Nothing
        lblErgebnis4.Text = Nothing

        With tsbDiagramm
            .Checked = False
            .Enabled = True
        End With
        With chkDiagramm
            .Checked = False
            .Enabled = True
        End With

        status = Statusleiste
        ' Style values 0 to 6 choose a built-in look. Value 9 chooses a custom theme with one
        ' brush colour, and any exception there is caught so that loading continues. Any other
        ' value keeps the status bar's current style.
        Select Case LastOfficedesign
            Case 0 : status.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2007Blue
            Case 1 : status.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2007Silver
            Case 2 : status.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2007Black
            Case 3 : status.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2010Blue
            Case 4 : status.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2010Silver
            Case 5 : status.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2010Black
            Case 6 : status.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Windows7
            Case 9
                Try
                    Statusleiste.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Custom
                    Statusleiste.Theme.Brushes.SetColor(CType(7, C1.Win.C1Ribbon.StyleBrush), ButtonMouseEnterFarbe)
                Catch ex As Exception
                End Try
        End Select
        status = Nothing

        menue = Hauptmenue
        ' The menu font is rebuilt with the same name, style and unit, and only its size is taken
        ' from MenuFontsize.
        menue.Font = New Font(menue.Font.Name, CSng(MenuFontsize), menue.Font.Style, menue.Font.Unit)
        menue.Visible = True
        menue = Nothing

        ' The resize handler is called directly, with no sender, so that the layout is worked out
        ' once after all controls have been configured.
        rsqtSmehrstufig_Resize(Nothing, Nothing)

        ' Controls lists only the direct children of each panel, so only text boxes placed
        ' directly on uppanel or fillpanel get the Numein key filter.
        For Each ctl In Me.uppanel.Controls
            If TypeOf ctl Is TextBox Then AddHandler ctl.KeyPress, AddressOf Numein
        Next
        For Each ctl In Me.fillpanel.Controls
            If TypeOf ctl Is TextBox Then AddHandler ctl.KeyPress, AddressOf Numein
        Next
        ' Cell edits in uwbesch get their own key filter, NumeinFGL, through the grid's
        ' KeyPressEdit event.
        AddHandler uwbesch.KeyPressEdit, AddressOf NumeinFGL
    End Sub

End Class
End Namespace
