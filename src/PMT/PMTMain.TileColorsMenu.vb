' Recolours the main form's tile control to match the grid highlight colour, and wires menu items
' that open dialog forms. KachelfarbenAnpassen reads FlexGridHelpers.HighlightColor, picks black
' or white text by comparing its brightness with FlexGridHelpers.ScaleFactor, and paints the
' control, tile states, group captions and borders. It then writes the chosen colours into shared
' UiDefaults fields, pushes them onto every tile, and finishes by calling RunInitializer and
' Favoritenaktualisieren. Most menu handlers build a form for the default screen and show it as a
' dialog owned by this form. ListeLeeren empties UiDefaults.PendingItems.
Imports C1.Win.C1Tile
Imports Geometry
Imports Helpers

Namespace PMT
Partial Public Class PMTMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Decides the text colour before the Try block, so Schriftfarbe is set even if painting fails.
    ''' It repeats the same brightness test twice more inside the block, so text, captions and the
    ''' favourites colour all follow one decision.
    ''' </summary>
    Public Sub KachelfarbenAnpassen()
        Dim Grundfarbe, Hintergrundfarbe, aktfarbe As Color
        Dim StandardFarbe, FavoritenFarbe, AuswahlFarbe As Color
        Dim Rahmenfarbe, Schriftfarbe As Color
        Dim _Luminanz As Single 'Helligkeit
        Dim Favoriten As String

        ' These starting values only matter if the Try block fails partway, since the block
        ' reassigns every one of these variables.
        aktfarbe = Color.Empty
        StandardFarbe = Color.Empty
        FavoritenFarbe = Color.Empty
        AuswahlFarbe = Color.Empty
        Grundfarbe = Color.Empty
        Hintergrundfarbe = Color.Empty
        Rahmenfarbe = GetWhiteColor()

        ' GetBrightness returns HSL lightness in the range 0 to 1, computed as (max + min) / 2 of
        ' the RGB channels over 255. For example, a highlight of (0, 120, 215) gives 215 / 510 ≈
        ' 0.42, which is then compared with ScaleFactor.
        _Luminanz = FlexGridHelpers.HighlightColor.GetBrightness()
        Schriftfarbe = GetBlackColor()
        ' A bright highlight takes black text and a dark one takes white text. The two colours
        ' checked below keep black text even though they fall under the threshold.
        If _Luminanz > FlexGridHelpers.ScaleFactor Then
            Schriftfarbe = GetBlackColor()
        Else
            Schriftfarbe = GetWhiteColor()
            ' For a known system colour, Color.Name returns its name, such as "Control". For a
            ' colour built from ARGB values it returns a hex string, so the name test below only
            ' matches the named colour.
            Favoriten = FlexGridHelpers.HighlightColor.Name
            ' This is an exact match on R, G and B with alpha ignored, so a shade differing by one
            ' unit still gets white text.
            If (FlexGridHelpers.HighlightColor.R = 177 AndAlso FlexGridHelpers.HighlightColor.G = 199 AndAlso FlexGridHelpers.HighlightColor.B = 234) OrElse Favoriten = "Control" Then
                Schriftfarbe = GetBlackColor()
            End If
        End If

        ' Any exception jumps to an empty Catch, which leaves whatever was painted so far in place
        ' and skips the later UiDefaults updates. The two calls after End Try still run.
        Try
            aktfarbe = FlexGridHelpers.HighlightColor
            StandardFarbe = GetGrayColor()
            FavoritenFarbe = GetGrayColor()
            AuswahlFarbe = GetGrayColor()
            Grundfarbe = GetWhiteColor()
            Hintergrundfarbe = GetWhiteColor()
            Rahmenfarbe = aktfarbe

            ' GetTileControl(Me) is looked up again for each setter. The background is a fixed
            ' mint cream, whatever the highlight colour.
            SetControlBackColor(GetTileControl(Me), UiDefaults.MintCreamColor)
            SetTileBackColor(GetTileControl(Me), aktfarbe)
            SetCheckBackColor(GetTileControl(Me), StandardFarbe)
            SetHotBackColor(GetTileControl(Me), FavoritenFarbe)
            SetHotCheckBackColor(GetTileControl(Me), AuswahlFarbe)

            ' This repeats the threshold test above, so captions and tile text stay consistent. On
            ' a dark highlight the captions take the highlight colour itself, except for the same
            ' two colours.
            If _Luminanz > FlexGridHelpers.ScaleFactor Then
                ' In this branch Schriftfarbe is always black, because the earlier test with the
                ' same condition chose black.
                SetGroupForeColor(GetTileControl(Me), Schriftfarbe)
            Else
                ' Captions drawn in the highlight colour on the mint cream background. The two
                ' exceptions below then override this with black.
                SetGroupForeColor(GetTileControl(Me), aktfarbe)
                Favoriten = FlexGridHelpers.HighlightColor.Name
                If (FlexGridHelpers.HighlightColor.R = 177 AndAlso FlexGridHelpers.HighlightColor.G = 199 AndAlso FlexGridHelpers.HighlightColor.B = 234) OrElse Favoriten = "Control" Then
                    SetGroupForeColor(GetTileControl(Me), GetBlackColor())
                End If
            End If
            SetTileBorderColor(GetTileControl(Me), Rahmenfarbe)

            ' RedColor and WhiteColor are overwritten with the highlight and text colours,
            ' whatever their names suggest. The loop below reads them back, so these assignments
            ' must come first.
            UiDefaults.RedColor = aktfarbe
            UiDefaults.WhiteColor = Schriftfarbe

            ' Every tile in every group receives the same back and fore colour. Any per-tile
            ' colouring set elsewhere is replaced here.
            For Each _gruppe As C1.Win.C1Tile.Group In GetTileGroups(GetTileControl(Me))
                For Each _tile As C1.Win.C1Tile.Tile In GetGroupTiles(_gruppe)
                    SetTileElementBackColor(_tile, UiDefaults.RedColor)
                    SetTileForeColor(_tile, UiDefaults.WhiteColor)
                Next
            Next

            ' On a bright highlight the favourites colour is the highlight itself, and the glyph
            ' colour is the text colour (black). On a dark highlight both are fixed: cornflower
            ' blue and white.
            If _Luminanz > FlexGridHelpers.ScaleFactor Then
                UiDefaults.LightBlueColor = UiDefaults.RedColor
                UiDefaults.GlyphGradientColor = UiDefaults.WhiteColor
            Else
                UiDefaults.LightBlueColor = GetCornflowerBlueColor()
                UiDefaults.GlyphGradientColor = GetWhiteColor()
            End If
            ' Saves the favourites colour chosen in either branch. This line is reached only when
            ' nothing above it in the Try block has thrown.
            UiDefaults.FavoritenFarbeMerken = UiDefaults.LightBlueColor
        Catch ex As Exception
        End Try

        ' These calls sit outside the Try, so they run after both a complete recolour and an
        ' aborted one.
        RunInitializer()
        Favoritenaktualisieren()
    End Sub

    ''' <summary>
    ''' Each handler follows this pattern: it creates the form for GetDefaultScreen() and passes Me
    ''' to ShowFormDialog as the owner.
    ''' </summary>
    Private Sub mnuAbc_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetAbc(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuExpoSetting_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetExpoSetting(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuTimeRange_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetTimeRange(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuSchedule_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetSchedule(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuUnitLocation_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetUnitLocation(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuFmsStatus_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetFmsStatus(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuSqPolicy_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetSqPolicy(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuFmsMva_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetFmsMva(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuEditor_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetEditor(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuFlabgl_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetFlabgl(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuTalteno_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetTalteno(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuMehrlos_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetMehrlos(GetDefaultScreen()), Me)
    End Sub

    ''' <summary>
    ''' mnuMainForm2_Click opens the same GetMainForm dialog, so two menu entries lead to one form.
    ''' </summary>
    Private Sub mnuMainForm1_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetMainForm(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuMachineReport_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetMachineReport(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuTrasub_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetTrasub(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuBstMeng_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetBstMeng(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuDynLex_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetDynLex(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuSilvMeal_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetSilvMeal(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuLosKon_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetLosKon(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuAbcLot_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetAbcLot(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuMainForm2_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetMainForm(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuMpm0_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetMpm0(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuRcpspInventory1_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetRcpspInventory(GetDefaultScreen()), Me)
    End Sub

    ''' <summary>
    ''' The handler body is empty, so clicking this item does nothing.
    ''' </summary>
    Private Sub mnuLeer1_Click(a As Object, b As EventArgs)
    End Sub

    ''' <summary>
    ''' This handler is identical to mnuRcpspInventory1_Click; both open GetRcpspInventory.
    ''' </summary>
    Private Sub mnuRcpspInventory2_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetRcpspInventory(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuMpm1_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetMpm1(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuDetailForm_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetDetailForm(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuJohn2_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetJohn2(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuMarkov_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetMarkov(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuMarkov3_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetMarkov3(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuFlowMmc_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetFlowMmc(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuFlowGg1_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetFlowGg1(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuFlBlumen_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetFlBlumen(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuFlmm1Bl_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetFlmm1Bl(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuFrmSnp_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetFrmSnp(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuColMinPr_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetColMinPr(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuHpprGr_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetHpprGr(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuReportForm1_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetReportForm1(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuReportForm2_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetReportForm2(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuKarGg1_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetKarGg1(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuSsPol_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetSsPol(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuTsPol_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetTsPol(GetDefaultScreen()), Me)
    End Sub

    ''' <summary>
    ''' The handler body is empty, like mnuLeer1_Click.
    ''' </summary>
    Private Sub mnuLeer2_Click(a As Object, b As EventArgs)
    End Sub

    Private Sub mnuFrmCompPoisson_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetFrmCompPoisson(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuDdlTfalt_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetDdlTfalt(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuService_Click(a As Object, b As EventArgs)
        ' This factory is reached through Helpers.FlexGridHelpers rather than being called
        ' unqualified like the others.
        ShowFormDialog(Helpers.FlexGridHelpers.GetService(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuEfDiskr_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetEfDiskr(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuSqSimul_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetSqSimul(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuTsSimul_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetTsSimul(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuSsSimul_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetSsSimul(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuExpoGl2_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetExpoGl2(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuHolt_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetHolt(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuWinters_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetWinters(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuMultRegression_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetMultRegression(GetDefaultScreen()), Me)
    End Sub

    Public Sub Popupmenu(menuname As String)
    End Sub

    Private Sub ListeLeeren()
        ' Repeatedly removes the item at index 1 until the count reaches zero; three pending items
        ' take three passes. The loop ends only because each RemoveItem call lowers
        ' GetCollectionCount.
        While GetCollectionCount(UiDefaults.PendingItems) > 0
            RemoveItem(UiDefaults.PendingItems, 1)
        End While
    End Sub

    Private Sub mnuDisposTf_Click(a As Object, b As EventArgs)
        ShowFormDialog(GetDisposTf(GetDefaultScreen()), Me)
    End Sub

    Private Sub mnuInst1_Click(a As Object, b As EventArgs)
        ' Unlike the other handlers, this one uses ShowDialogForm and passes no owner form.
        ShowDialogForm(GetInst1(GetDefaultScreen()))
    End Sub

End Class
End Namespace
