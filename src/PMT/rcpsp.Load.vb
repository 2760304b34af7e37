' Load handler for the rcpsp form. It clears the working arrays and then fills them with a fixed
' example of eight nodes: values in d, predecessor lists in vorg/numv, successor lists in
' nachf/numn, and resource entries in ResNr, ResBed, kjr and ResKap for two resources. It then
' sizes and styles three FlexGrids, matches the status bar to LastOfficedesign, applies
' MenuFontsize to menus, grids, buttons and analysis controls, and sets up the AddFlow diagram.
' The example data is written before the grids are sized and labelled from NumVor and KnotBez, and
' bild3(0) runs last, after all of this is in place.
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow
Imports System.Management

Namespace PMT

    Partial Public Class rcpsp
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Shared arrays are cleared or zeroed before the example data is written, so no entries
        ''' from an earlier run survive into the new example.
        ''' </summary>
        Private Sub rcpsp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

            Dim a, b As Integer
            Dim c As Control
            Dim tsp1 As C1.Win.C1Ribbon.C1StatusBar
            Dim j, k, s, w As CellRange

            LastAnw = ""

            Call FensterNichtMaximized(Me)

            If FensterMaximized Then
                Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
            End If

            Me.KeyPreview = True

            ' Menu items are hidden by position, so reordering ContextMenuStrip1 changes which
            ' entries disappear.
            ContextMenuStrip1.Items(1).Visible = False
            ContextMenuStrip1.Items(2).Visible = False

            chkProtokoll.Checked = Protokoll

            ToolStripMenuItem1.Visible = False

            MIPanschalten()

            AddFlow1.Nodes.Clear()
            AddFlow1.Refresh()

            ResetTmpWerte()

            ' Array.Clear resets every element over the whole length to its type's default,
            ' including index 0, which the loops below never touch.
            Array.Clear(Eingeplant, 0, Eingeplant.Length)
            Array.Clear(KnotenFarbe, 0, KnotenFarbe.Length)

            btnStart.Text = "" & Local.strStart
            btnStart.Enabled = True

            lblHinweis.Text = ""
            txtVorgaenge.Text = ""

            ' NumVor counts both end nodes as well. Node 1 has no predecessors, node 8 has no
            ' successors, and both get d = 0 below.
            NumVor = 8
            AnzKnoten = NumVor

            ' If any of these assignments throws, the remaining ones are skipped and the load
            ' carries on with the colours that were already set. Indices 0 to 20 are used.
            Try
                Farbe(0) = Color.FromArgb(255, 255, 255, 200)
                Farbe(1) = Color.FromArgb(255, 255, 128, 128)
                Farbe(2) = Color.FromArgb(255, 255, 255, 128)
                Farbe(2) = Color.FromArgb(255, 255, 198, 128)
                Farbe(3) = Color.FromArgb(255, 128, 255, 128)
                Farbe(4) = Color.FromArgb(255, 128, 255, 255)
                Farbe(5) = Color.FromArgb(255, 0, 128, 255)
                Farbe(6) = Color.FromArgb(255, 255, 128, 255)
                Farbe(7) = Color.FromArgb(255, 0, 255, 0)
                Farbe(8) = Color.FromArgb(255, 0, 0, 255)
                Farbe(9) = Color.FromArgb(255, 255, 0, 0)
                Farbe(10) = Color.FromArgb(255, 255, 128, 0)
                Farbe(11) = Color.FromArgb(255, 128, 128, 255)
                Farbe(12) = Color.FromArgb(255, 255, 255, 0)
                Farbe(13) = Color.FromArgb(255, 128, 0, 128)
                Farbe(14) = Color.FromArgb(255, 128, 0, 255)
                Farbe(15) = Color.FromArgb(255, 192, 192, 192)
                Farbe(16) = Color.FromArgb(255, 128, 128, 128)
                Farbe(17) = Color.FromArgb(255, 64, 128, 128)
                Farbe(18) = Color.FromArgb(255, 192, 192, 255)
                Farbe(19) = Color.FromArgb(255, 192, 255, 192)
                Farbe(20) = Color.FromArgb(255, 255, 192, 192)
            Catch ex As Exception
            End Try

            nv = 0

            ' Only indices 1 to 20 are reset, so the example and any edited data must stay within
            ' 20 nodes for these arrays and for kjr.
            For a = 1 To 20
                numv(a) = 0
                numn(a) = 0
                ResNr(a) = 0
            Next a

            For a = 1 To 20
                For b = 1 To 20
                    kjr(a, b) = 0
                Next b
            Next a

            ' Labels are plain numbers, for example KnotBez(3) = "3". Labels are prepared for 30
            ' nodes, although only the first NumVor are shown in the grids.
            For a = 1 To 30
                KnotBez(a) = "" & Format(a)
            Next a

            maximiert = 0

            btnStart.Text = "" & Local.strStart

            btnStop.Visible = False

            ' Each node 1 to 8 gets one d value. The chain 1→3→4→8 adds up to 0+9+4+0 = 13.
            d(1) = 0
            d(2) = 3
            d(3) = 9
            d(4) = 4
            d(5) = 7
            d(6) = 6
            d(7) = 5
            d(8) = 0

            ' numv(i) must equal the number of filled vorg(i, k) entries. For example, numv(4) = 2
            ' matches vorg(4,1) = 2 and vorg(4,2) = 3.
            numv(1) = 0
            numv(2) = 1
            numv(3) = 1
            numv(4) = 2
            numv(5) = 1
            numv(6) = 1
            numv(7) = 2
            numv(8) = 2

            vorg(2, 1) = 1
            vorg(3, 1) = 1
            vorg(4, 1) = 2
            vorg(4, 2) = 3
            vorg(5, 1) = 1
            vorg(6, 1) = 1
            vorg(7, 1) = 5
            vorg(7, 2) = 6
            vorg(8, 1) = 4
            vorg(8, 2) = 7

            ' nachf mirrors vorg: every vorg(i, k) = j has a matching nachf(j, ·) = i. For
            ' example, vorg(7,·) = 5, 6 pairs with nachf(5,1) = 7 and nachf(6,1) = 7. numn gives
            ' the count per node, so node 1 has four entries and node 8 none.
            numn(1) = 4
            numn(2) = 1
            numn(3) = 1
            numn(4) = 1
            numn(5) = 1
            numn(6) = 1
            numn(7) = 1
            numn(8) = 0

            nachf(1, 1) = 2
            nachf(1, 2) = 3
            nachf(1, 3) = 5
            nachf(1, 4) = 6
            nachf(2, 1) = 4
            nachf(3, 1) = 4
            nachf(4, 1) = 8
            nachf(5, 1) = 7
            nachf(6, 1) = 7
            nachf(7, 1) = 8

            ' Every node gets the value 1 in both ResNr and ResBed.
            ResNr(1) = 1
            ResNr(2) = 1
            ResNr(3) = 1
            ResNr(4) = 1
            ResNr(5) = 1
            ResNr(6) = 1
            ResNr(7) = 1
            ResNr(8) = 1

            ResBed(1) = 1
            ResBed(2) = 1
            ResBed(3) = 1
            ResBed(4) = 1
            ResBed(5) = 1
            ResBed(6) = 1
            ResBed(7) = 1
            ResBed(8) = 1

            ' The second index of kjr runs from 1 to NumRes. Column 1 is 1 for every node, while
            ' column 2 is 1 only for nodes 4 and 5.
            kjr(1, 1) = 1
            kjr(2, 1) = 1
            kjr(3, 1) = 1
            kjr(4, 1) = 1
            kjr(5, 1) = 1
            kjr(6, 1) = 1
            kjr(7, 1) = 1
            kjr(8, 1) = 1
            kjr(1, 2) = 0
            kjr(2, 2) = 0
            kjr(3, 2) = 0
            kjr(4, 2) = 1
            kjr(5, 2) = 1
            kjr(6, 2) = 0
            kjr(7, 2) = 0
            kjr(8, 2) = 0

            NumRes = 2

            ResKap(1) = 1
            ResKap(2) = 1

            txtRessourcen.Text = NumRes.ToString()

            ' Row 0 holds the headers and rows 1 to NumVor hold one node each, hence NumVor + 1
            ' rows.
            grid_Knotenliste1.Rows.Count = NumVor + 1
            grid_vorgangsliste.Rows.Count = NumVor + 1

            Call Gridaufbau()

            ' Column 1 grows along the precedence chains: 16 for node 1, 208 for its direct
            ' successors 2, 3, 5 and 6, 352 for nodes 4 and 7, and 496 for node 8. Column 2
            ' separates nodes that share a column-1 value.
            Knotenposition(1, 1) = 16
            Knotenposition(2, 1) = 208
            Knotenposition(3, 1) = 208
            Knotenposition(4, 1) = 352
            Knotenposition(5, 1) = 208
            Knotenposition(6, 1) = 208
            Knotenposition(7, 1) = 352
            Knotenposition(8, 1) = 496
            Knotenposition(1, 2) = 208
            Knotenposition(2, 2) = 16
            Knotenposition(3, 2) = 128
            Knotenposition(4, 2) = 64
            Knotenposition(5, 2) = 224
            Knotenposition(6, 2) = 336
            Knotenposition(7, 2) = 256
            Knotenposition(8, 2) = 192

            ' Farbcode is a separate six-entry table, filled independently of Farbe.
            Farbcode(1) = Color.Red
            Farbcode(2) = Color.Green
            Farbcode(3) = Color.Blue
            Farbcode(4) = Color.Yellow
            Farbcode(5) = Color.Orange
            Farbcode(6) = Color.DarkRed

            btnStart.Text = "" & Local.strStart

            AddFlow1.Visible = True

            Resmodif = 0

            resBildFlag = -1 'Bilddatei von der aus aufgerufen wird

            ' With a minimum of 1, a maximum of 91 and a step of 1, 90 steps take the bar from
            ' empty to full.
            With ProgressBar1
                .Maximum = 91
                .Minimum = 1
                .Value = 1
                .Step = 1
            End With

            PictureBox1.Image = Nothing

            tsp1 = Me.C1StatusBar1

            ' Values 0 to 2 select the Office 2007 styles, 3 to 5 the Office 2010 styles, and 6
            ' selects Windows 7.
            Select Case LastOfficedesign

                Case 0
                    tsp1.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2007Blue

                Case 3
                    tsp1.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2010Blue

                Case 4
                    tsp1.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2010Silver

                Case 1
                    tsp1.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2007Silver

                Case 2
                    tsp1.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2007Black

                Case 5
                    tsp1.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2010Black

                Case 6
                    tsp1.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Windows7

                ' Style 9 switches to a custom style whose hot-button brush comes from
                ' ButtonMouseEnterFarbe. A failure here is ignored and the rest of the load
                ' continues.
                Case 9
                    Try
                        Me.C1StatusBar1.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Custom
                        Me.C1StatusBar1.VisualStyleHolder.CustomStyle.SetBrush(C1.Win.C1Ribbon.StyleBrush.ButtonHot, ButtonMouseEnterFarbe)
                    Catch ex As Exception
                    End Try

                ' For 7, 8 and any other value, the status bar keeps its current style.
                Case 7, 8

                Case Else

            End Select

            tsp1 = Nothing

            With grid_vorgangsliste

                ' With no fixed rows, row 0 is an ordinary row, which is why the header look is
                ' applied through a cell range further down.
                .Rows.Fixed = 0
                .Cols.Count = 6
                .Cols.Fixed = 0
                .BorderStyle = ListBorderStyle

                With .Styles
                    .Normal.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .Normal.BackColor = Color.White
                    .Highlight.BackColor = Color.LightSteelBlue
                End With

                .AllowEditing = False
                .HighLight = HighLightEnum.Never
                .AllowMerging = AllowMergingEnum.Nodes

                With .Styles.Add("")
                    .ForeColor = Color.White
                    .BackColor = Color.DarkRed
                End With

                grid_vorgangsliste(0, 0) = Local.strVorgang

                For a = 1 To NumVor
                    grid_vorgangsliste(a, 0) = KnotBez(a)
                Next a

                ' Rows 1 to NumVor are coloured by column: columns 1 and 2 in dark green, columns
                ' 3 and 4 in dark red, and column 5 in black. This follows the header pairs
                ' written later.
                j = grid_vorgangsliste.GetCellRange(1, 1, NumVor, 2)
                j.StyleNew.ForeColor = Color.DarkGreen

                j = grid_vorgangsliste.GetCellRange(1, 3, NumVor, 4)
                j.StyleNew.ForeColor = Color.DarkRed

                j = grid_vorgangsliste.GetCellRange(1, 5, NumVor, 5)
                j.StyleNew.ForeColor = Color.Black

                ' Each column gets an equal share of the grid width. For example, a width of 600
                ' across 6 columns gives 100 per column.
                For a = 0 To .Cols.Count - 1
                    .Cols(a).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(a).TextAlignFixed = TextAlignEnum.CenterCenter
                    .Cols(a).Width = CInt(.Size.Width / .Cols.Count)
                Next a

                ' Only cell content is cleared, so the range styles set above survive, and the
                ' header and node labels are written again afterwards.
                .Clear(ClearFlags.Content)

                grid_vorgangsliste(0, 0) = Local.strVorgang
                grid_vorgangsliste(0, 1) = Local.strFAZ & ""
                grid_vorgangsliste(0, 2) = Local.strFEZ & ""
                grid_vorgangsliste(0, 3) = Local.strSAZ & ""
                grid_vorgangsliste(0, 4) = Local.strSEZ & ""

                For a = 1 To NumVor
                    grid_vorgangsliste(a, 0) = KnotBez(a)
                Next a

                .ContextMenuStrip = ContextMenuGrid

                ' Header row 0 gets the shared background colour from pomall across every column.
                k = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                k.StyleNew.BackColor = pomall.rgStyleNewBackColor
                k.StyleNew.ForeColor = Color.Black

            End With

            With grid_Knotenliste1

                .Rows.Fixed = 0
                .Cols.Fixed = 0
                .BorderStyle = ListBorderStyle

                With .Styles
                    .Normal.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .Normal.BackColor = Color.White
                    .Highlight.BackColor = Color.LightSteelBlue
                End With

                .HighLight = HighLightEnum.Never
                .AllowMerging = AllowMergingEnum.Nodes
                ' Ten columns are created but only columns 0 to 3 receive headers. The equal-width
                ' loop below still divides the width by all ten columns.
                .Cols.Count = 10

                grid_Knotenliste1(0, 0) = Local.strVorgang
                grid_Knotenliste1(0, 1) = Local.strDauer & ""
                grid_Knotenliste1(0, 2) = Local.strRessource & ""
                grid_Knotenliste1(0, 3) = Local.strKapazitaet & ""

                For a = 1 To NumVor
                    grid_Knotenliste1(a, 0) = KnotBez(a)
                Next a

                For a = 0 To .Cols.Count - 1
                    .Cols(a).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(a).TextAlignFixed = TextAlignEnum.CenterCenter
                    .Cols(a).Width = CInt(.Size.Width / .Cols.Count)
                Next a

                .ContextMenuStrip = ContextMenuGrid

                s = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                s.StyleNew.BackColor = pomall.rgStyleNewBackColor
                s.StyleNew.ForeColor = Color.Black

            End With

            With grid_Zwischenergebnisse

                .BorderStyle = ListBorderStyle

                With .Styles
                    .Normal.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .Normal.BackColor = Color.White
                    .Highlight.BackColor = Color.LightSteelBlue
                End With

                .AllowEditing = False
                .HighLight = HighLightEnum.Never
                .AllowMerging = AllowMergingEnum.Nodes
                .AllowEditing = False

                ' A single row across two columns serves as the header of this results grid.
                .Rows.Count = 1
                .Rows.Fixed = 0
                .Cols.Count = 2
                .Cols.Fixed = 0

                grid_Zwischenergebnisse(0, 0) = Local.strZwischenergebnisse

                w = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                w.StyleNew.BackColor = pomall.rgStyleNewBackColor
                w.StyleNew.ForeColor = Color.Black

                ' The width is split 30/70. For example, a grid 500 wide gets columns of 150 and
                ' 350.
                .Cols(0).Width = CInt(grid_Zwischenergebnisse.Size.Width * 0.3)
                .Cols(0).TextAlign = TextAlignEnum.LeftCenter
                .Cols(0).TextAlignFixed = TextAlignEnum.LeftCenter

                .Cols(1).Width = CInt(grid_Zwischenergebnisse.Size.Width * 0.7)
                .Cols(1).TextAlign = TextAlignEnum.LeftCenter
                .Cols(1).TextAlignFixed = TextAlignEnum.LeftCenter

                .ContextMenuStrip = ContextMenuGrid

            End With

            ' Both scale factors start at 1 on every load.
            KnotenFaktor = 1
            AddflowFontFactor = 1

            Panel1.ContextMenuStrip = ContextMenuStrip1
            Panel2.ContextMenuStrip = ContextMenuStrip1

            ' oldsize starts at half of Panel1's width, for example 400 for a panel 800 wide.
            oldsize = 0.5 * Panel1.Width

            TabControl1.SelectedIndex = 1

            With MenuStrip1
                ' A new Font is built that keeps the name, style and unit and changes only the
                ' size to MenuFontsize.
                .Font = New Font(.Font.Name, CSng(MenuFontsize), .Font.Style, .Font.Unit)
                .AutoSize = True
            End With

            SplitContainer1.SplitterWidth = 8

            With MenuStrip1
                .Font = New Font(.Font.Name, CSng(MenuFontsize), .Font.Style, .Font.Unit)
                .AutoSize = True
            End With

            With TabControl1
                .Font = New Font(.Font.Name, CSng(MenuFontsize), .Font.Style, .Font.Unit)
            End With

            ' Only direct children of FraAnalyse that are a Label or a TextBox are resized.
            ' Controls nested inside containers are not reached by this loop.
            For Each c In FraAnalyse.Controls
                If TypeOf c Is Label Then
                    With c
                        .Font = New Font(.Font.Name, CSng(MenuFontsize), .Font.Style, .Font.Unit)
                    End With
                End If
                If TypeOf c Is TextBox Then
                    With c
                        .Font = New Font(.Font.Name, CSng(MenuFontsize), .Font.Style, .Font.Unit)
                    End With
                End If
            Next c

            With grid_Knotenliste1
                .Font = New Font(.Font.Name, CSng(MenuFontsize), .Font.Style, .Font.Unit)
            End With

            With grid_vorgangsliste
                .Font = New Font(.Font.Name, CSng(MenuFontsize), .Font.Style, .Font.Unit)
            End With

            With grid_Zwischenergebnisse
                .Font = New Font(.Font.Name, CSng(MenuFontsize), .Font.Style, .Font.Unit)
            End With

            With btnStart
                .Font = New Font(.Font.Name, CSng(MenuFontsize), .Font.Style, .Font.Unit)
                .UseVisualStyleBackColor = True
            End With

            With btnStop
                .Font = New Font(.Font.Name, CSng(MenuFontsize), .Font.Style, .Font.Unit)
                .UseVisualStyleBackColor = True
            End With

            ' Users cannot draw new nodes or links, but they can move and resize nodes, stretch
            ' links and select several items. New links cross each other with arcs.
            With AddFlow1
                .CanDrawNode = False
                .CanDrawLink = False
                .CanMoveNode = True
                .CanSizeNode = True
                .CanStretchLink = True
                .DefLinkProp.Jump = Jump.Arc
                .DefLinkProp.AdjustDst = True
                .DefLinkProp.Line.Style = LineStyle.Polyline
                .Grid.Color = Color.LightGray
                .ContextMenuStrip = ContextMenuAddFlow
                .AutoScroll = True
                .ScrollbarsDisplayMode = ScrollbarsDisplayMode.AddFlowSize
                .CanMultiSelect = True
            End With

            ' bild3 is called last, once the data arrays, grids and AddFlow settings are all in
            ' place.
            bild3(0)

        End Sub

    End Class

End Namespace
