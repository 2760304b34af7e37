' Computes expected profits for a newsvendor setting with and without a buyback contract, and
' connects the form's menus, inputs, grids and help to that calculation. The profit functions
' share the form's fields, notably ZScore: GewinnHANDEL and KostenHANDEL read it as it stands,
' whereas GewinnHANDELmitVertrag and GewinnSupplyChain overwrite it, so the order of calls changes
' the results. Input changes and the calculate menu call berechnen to recompute. Resizing splits
' the result grid's width between two columns and moves TabControl1 between sizer cells by
' orientation. Context-menu actions print, save or copy whichever grid opened the menu.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer
Imports System.ComponentModel

Namespace PMT
Partial Public Class NewsVenderVertragRuecknahme
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below can bind their Click events.
    ''' </summary>
    Private WithEvents ÖffnenToolStripMenuItem As ToolStripMenuItem
    Private WithEvents SpeichernToolStripMenuItem As ToolStripMenuItem
    Private WithEvents BeispieleToolStripMenuItem As ToolStripMenuItem
    Private WithEvents Beispiel1ToolStripMenuItem As ToolStripMenuItem
    Private WithEvents Beispiel2ToolStripMenuItem As ToolStripMenuItem
    Private WithEvents Beispiel3ToolStripMenuItem As ToolStripMenuItem
    Private WithEvents BerechnenToolStripMenuItem As ToolStripMenuItem
    Private WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Private WithEvents EndeToolStripMenuItem As ToolStripMenuItem
    Public WithEvents tbRestwert As TextBox
    Public WithEvents LblHandelspreis As Label
    Public WithEvents tbSigD As TextBox
    Public WithEvents tbEvonD As TextBox
    Public WithEvents lblRestwert As Label
    Public WithEvents lblProduktionskosten As Label


    ''' <summary>
    ''' Expected cost at stock level Sopt: a linear term for stock above OrderQuantity plus a
    ''' shortfall term scaled by the standard normal loss at the current ZScore. ZScore is not set
    ''' here, so the result depends on whatever last wrote it.
    ''' </summary>
    Public Function KostenHANDEL(ByVal Sopt As Double) As Double
        KostenHANDEL = UnitCost * (Sopt - OrderQuantity) + (UnitCost + OverageCost) * DemandStdDeviation * StandardNormalLoss(ZScore)
    End Function


    ''' <summary>
    ''' Same cost as KostenHANDEL, subtracted from the margin OrderQuantity earns at RetailPrice
    ''' minus WholesalePrice.
    ''' </summary>
    Public Function GewinnHANDEL(ByVal Sopt As Double) As Double
        Dim x As Double
        x = StandardNormalLoss(ZScore)
        GewinnHANDEL = OrderQuantity * (RetailPrice - WholesalePrice) - (UnitCost * (Sopt - OrderQuantity) + (UnitCost + OverageCost) * DemandStdDeviation * x)
    End Function

    Public Function GewinnHANDELmitVertrag(ByVal Sopt As Double) As Double
        Dim Ao As Double
        Dim N As Double
        Dim VertragsPreisOptimum As Double

        ' Ao is the effective unit cost to the trader under the contract, using BuybackPrice,
        ' WholesalePrice and SalvageValue.
        Ao = BuybackPrice + WholesalePrice - SalvageValue

        ' Critical ratio OverageCost over Ao plus OverageCost; for example, OverageCost 2 and Ao 6
        ' give 0.25.
        VertragsPreisOptimum = OverageCost / (Ao + OverageCost)

        ' Overwrites the shared ZScore, which later calls to GewinnHANDEL or KostenHANDEL will
        ' also use.
        ZScore = norminv(VertragsPreisOptimum)
        N = StandardNormalLoss(ZScore)

        'erwarteter Nettogewinn Vertriebshandel mit Vertrag
        GewinnHANDELmitVertrag = OrderQuantity * (RetailPrice - WholesalePrice) - (Ao * (Sopt - OrderQuantity) + (Ao + OverageCost) * DemandStdDeviation * N)

    End Function

    Public Function GewinnProduzent(ByVal Sopt As Double) As Double
        GewinnProduzent = Sopt * (WholesalePrice - ProductionCost)
    End Function

    Public Function GewinnSupplyChain(ByVal Sopt As Double) As Double
        Dim VertragsPreisOptimum, Ao, Guete As Double
        Dim QuotientOptimalIdealguete As Object
        Dim QoAufgabeSO3 As Double
        Dim Gewinn As Double

        ' The chain is valued at ProductionCost; Guete is ProductionCost minus BuybackShare, and
        ' Ao is the margin RetailPrice minus ProductionCost.
        VertragsPreisOptimum = ProductionCost
        Guete = VertragsPreisOptimum - BuybackShare
        Ao = RetailPrice - VertragsPreisOptimum
        ' Ratio Ao over Ao plus Guete; with RetailPrice 10, ProductionCost 4 and BuybackShare 1,
        ' Ao is 6, Guete is 3 and the ratio is 6/9, about 0.667.
        QuotientOptimalIdealguete = Ao / (Ao + Guete)
        ' Stores the quantile in the shared ZScore, so it replaces any value set by
        ' GewinnHANDELmitVertrag.
        ZScore = norminv(CDbl(QuotientOptimalIdealguete))
        QoAufgabeSO3 = StandardNormalLoss(ZScore)


        Gewinn = OrderQuantity * (RetailPrice - ProductionCost) - (Guete * (Sopt - OrderQuantity) + (Guete + Ao) * DemandStdDeviation * QoAufgabeSO3)
        GewinnSupplyChain = Gewinn

        ' Appends the loss value, the standard deviation and their product, then the profit, then
        ' the terms of the formula, as rows of List1.
        List1.AddItem(Localization.SharedState.DetailLinePrefix & "" & QoAufgabeSO3.ToString("") & "" & DemandStdDeviation.ToString() & "" & (DemandStdDeviation * QoAufgabeSO3).ToString(""))
        List1.AddItem(Localization.SharedState.ResultLinePrefix & "" & Gewinn.ToString(""))
        List1.AddItem("" & OrderQuantity.ToString("") & "" & RetailPrice.ToString() & "" & ProductionCost.ToString() & "" & Guete.ToString() & "" & Sopt.ToString("") & "" & OrderQuantity.ToString() & "" & Guete.ToString() & "" & Ao.ToString() & "" & DemandStdDeviation.ToString("") & "" & QoAufgabeSO3.ToString("") & "")
    End Function

    ''' <summary>
    ''' Obtains a normal quantile for v through the helper, which fills x, then flips its sign
    ''' before returning it.
    ''' </summary>
    Function norminv(ByVal v As Double) As Double
        Dim x As Double
        Helpers.FlexGridHelpers.ComputeNormalQuantile(2, x, v)
        norminv = x * (-1)
    End Function


    ''' <summary>
    ''' On entry, bounds the purchase price between the production cost and the selling price minus
    ''' one. Val reads the leading number of each text and yields 0 if there is none, so Preis "10"
    ''' and Produktionskosten "4" give 4 to 9.
    ''' </summary>
    Private Sub OnTbEinstandspreisEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbEinstandspreis.Enter
        tbEinstandspreis.Minimum = CDec(Val(tbProduktionskosten.Text))
        tbEinstandspreis.Maximum = CDec(Val(tbPreis.Text) - 1)
    End Sub

    Sub HilfeAufrufen()
        Dim VORWAHLAlt As String
        VORWAHLAlt = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(27810)
        Help.ShowHelp(Me, VORWAHLAlt)
    End Sub

    ''' <summary>
    ''' Shows the content topic when the helpers are not ready; otherwise opens the same help file
    ''' as HilfeAufrufen.
    ''' </summary>
    Private Sub HandleHelpRequest(sender As Object, hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        Dim s As String
        If Not Helpers.FlexGridHelpers.IsReady Then
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic)
            Exit Sub
        Else
            s = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(27810)
        End If

        Help.ShowHelp(Me, s)
    End Sub

    Private Sub OnCalculateClick(sender As Object, e As EventArgs) Handles BerechnenToolStripMenuItem.Click
        berechnen()
    End Sub

    ''' <summary>
    ''' Gives each of the first two columns half the client width, so List1 must have at least two
    ''' columns.
    ''' </summary>
    Private Sub OnList1Resize(sender As Object, e As EventArgs) Handles List1.Resize

        With CType(List1, C1FlexGrid)
            .Cols(0).Width = CInt(.ClientSize.Width / 2)
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(1).Width = CInt(.ClientSize.Width / 2)
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter
        End With
    End Sub

    ''' <summary>
    ''' Stores the control's value as BuybackPrice before recomputing, so berechnen sees the new
    ''' price.
    ''' </summary>
    Private Sub HandleBuybackPriceChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbTransportkosten.ValueChanged


        Me.BuybackPrice = CDbl(tbTransportkosten.Value)
        berechnen()
    End Sub


    ''' <summary>
    ''' Acts on whichever grid opened the context menu, cast to C1FlexGrid.
    ''' </summary>
    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click

        Call PrintGrid(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub
    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click

        Call SaveGridToFile(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")

    End Sub

    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles KopierenToolStripMenuItem.Click

        Dim Row As Integer
        Dim Col As Integer

        ' Row and Col are passed on as 0 unless the source control's name matches this comparison,
        ' in which case they take List1's row and column counts.
        If ContextMenuStrip1.SourceControl.Name = "" Then
            Row = List1.Rows.Count
            Col = List1.Cols.Count
        End If

        Call CopyGridAsReport(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), Row, Col)

    End Sub

    ''' <summary>
    ''' Same row and column selection as OnCopyClick, but copies through CopyWholeGrid.
    ''' </summary>
    Private Sub CopyWholeContextGrid(sender As Object, e As CancelEventArgs)


        Dim Row As Integer
        Dim Col As Integer

        If ContextMenuStrip1.SourceControl.Name = "" Then
            Row = List1.Rows.Count
            Col = List1.Cols.Count
        End If

        Call CopyWholeGrid(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), Row, Col)


    End Sub

    Private Sub UpdateGridLayout(sender As Object, e As EventArgs)

        ' When the sizer is taller than it is wide, TabControl1 spans both columns of sizer row 2;
        ' otherwise it spans rows 1 and 2 of column 1.
        If C1Sizer1.Height > C1Sizer1.Width Then
            Dim rcHoch As Object = Rectangle.Union(GetCellRectangle(2, 0), GetCellRectangle(2, 1))
            TabControl1.Bounds = CType(rcHoch, Rectangle)
        Else
            Dim rcQuer As Object = Rectangle.Union(GetCellRectangle(1, 1), GetCellRectangle(2, 1))
            TabControl1.Bounds = CType(rcQuer, Rectangle)
        End If

    End Sub

    ''' <summary>
    ''' A cell's rectangle is where its sizer row band and column band overlap.
    ''' </summary>
    Private Function GetCellRectangle(ByVal row As Integer, ByVal col As Integer) As Rectangle
        Return Rectangle.Intersect(C1Sizer1.Grid.Rows(row).Bounds, C1Sizer1.Grid.Columns(col).Bounds)
    End Function

    '' Formatierung Tabelle
#Region "Set Format"

    ''' <summary>
    ''' Any exception from the layout update is discarded, so a size change never fails because of
    ''' it.
    ''' </summary>
    Private Sub HandleLayoutSafely(sender As Object, e As EventArgs) Handles MyBase.ClientSizeChanged

        Try
            Call UpdateGridLayout(Nothing, Nothing)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub HandleInputChanged(sender As Object, e As EventArgs) Handles tbEinstandspreis.ValueChanged
        berechnen()
    End Sub

#End Region

#Region "Hilfe"
    ''' <summary>
    ''' Routes a help menu click to the same help file as HilfeAufrufen.
    ''' </summary>
    Private Sub HandleHelpMenuClick(a0 As Object, a1 As EventArgs)
        HilfeAufrufen()
    End Sub

#End Region

End Class
End Namespace
