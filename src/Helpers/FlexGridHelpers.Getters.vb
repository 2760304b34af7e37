Namespace Helpers
''' <summary>
''' The launcher's form getters: each reads its module's form from the program's form collection
''' (GetDefaultScreen), which makes the form when it does not exist or was disposed. They bind late,
''' so a getter names its form before the form itself comes into the build.
''' </summary>
Partial Module FlexGridHelpers

    Friend Function GetAbc(ByVal forms As Object) As Object
        Return forms.ChartReportForm
    End Function

    Friend Function GetReportForm1(ByVal forms As Object) As Object
        Return forms.ChartReportForm
    End Function

    Friend Function GetLosKon(ByVal forms As Object) As Object
        Return forms.ChartReportForm2
    End Function

    Friend Function GetReportForm2(ByVal forms As Object) As Object
        Return forms.ChartReportForm2
    End Function

    Friend Function GetAbcLot(ByVal forms As Object) As Object
        Return forms.ABCLOT
    End Function

    Friend Function GetMachineReport(ByVal forms As Object) As Object
        Return forms.MaschRep
    End Function

    Friend Function GetAboutBox1(ByVal forms As Object) As Object
        Return forms.AboutBox1
    End Function

    Friend Function GetMainForm(ByVal forms As Object) As Object
        Return forms.MainForm
    End Function

    Friend Function GetFmsMva(ByVal forms As Object) As Object
        Return forms.MainForm
    End Function

    Friend Function GetBstMeng(ByVal forms As Object) As Object
        Return forms.BstMeng
    End Function

    Friend Function GetMarkov(ByVal forms As Object) As Object
        Return forms.markov
    End Function

    Friend Function GetMarkov3(ByVal forms As Object) As Object
        Return forms.Markov3
    End Function

    Friend Function GetColMinPr(ByVal forms As Object) As Object
        Return forms.COLMINPR
    End Function

    Friend Function GetMehrlos(ByVal forms As Object) As Object
        Return forms.Mehrlos
    End Function

    Friend Function GetConWip(ByVal forms As Object) As Object
        Return forms.CONWIP
    End Function

    Friend Function GetMmsView(ByVal forms As Object) As Object
        Return DirectCast(forms, My.MyProject.MyForms).MainForm3
    End Function

    Friend Function GetCwvrp(ByVal forms As Object) As Object
        Return DirectCast(forms, My.MyProject.MyForms).MainForm5
    End Function

    Friend Function GetMpm0(ByVal forms As Object) As Object
        Return forms.MainForm6
    End Function

    Friend Function GetDdlt(ByVal forms As Object) As Object
        Return DirectCast(forms, My.MyProject.MyForms).SampleSizeForm
    End Function

    Friend Function GetMpm1(ByVal forms As Object) As Object
        Return forms.GanttForm
    End Function

    Friend Function GetDdlTfalt(ByVal forms As Object) As Object
        Return forms.DDLTFALT
    End Function

    Friend Function GetMultRegression(ByVal forms As Object) As Object
        Return DirectCast(forms, My.MyProject.MyForms).MultRegression
    End Function

    Friend Function GetDisposTf(ByVal forms As Object) As Object
        Return forms.DISPOSTF
    End Function

    Friend Function GetNeh(ByVal forms As Object) As Object
        Return forms.GanttChartForm
    End Function

    Friend Function GetDynLex(ByVal forms As Object) As Object
        Return forms.ChartForm
    End Function

    Friend Function GetNehNoPerturb(ByVal forms As Object) As Object
        Return forms.NEHnonPertub
    End Function

    Friend Function GetEditor(ByVal forms As Object) As Object
        Return forms.Editor
    End Function

    Friend Function GetNewsVendorReturn(ByVal forms As Object) As Object
        Return forms.NewsVenderVertragRuecknahme
    End Function

    Friend Function GetEfDiskr(ByVal forms As Object) As Object
        Return forms.EFDiskr
    End Function

    Friend Function GetOptionen(ByVal forms As Object) As Object
        Return forms.Optionen
    End Function

    Friend Function GetExpoGl2(ByVal forms As Object) As Object
        Return DirectCast(forms, My.MyProject.MyForms).ExpoGl2
    End Function

    Friend Function GetPlsp(ByVal forms As Object) As Object
        Return forms.GanttChartForm2
    End Function

    Friend Function GetExpoSetting(ByVal forms As Object) As Object
        Return DirectCast(forms, My.MyProject.MyForms).ExpoGl1
    End Function

    Friend Function GetProzkon(ByVal forms As Object) As Object
        Return forms.prozkon
    End Function

    Friend Function GetQualKon(ByVal forms As Object) As Object
        Return forms.QualKon
    End Function

    Friend Function GetFavoriteForm1(ByVal forms As Object) As Object
        Return forms.NIPPA
    End Function

    Friend Function GetRcpspInventory(ByVal forms As Object) As Object
        Return forms.RCPSPinventory
    End Function

    Friend Function GetFavoriteForm4(ByVal forms As Object) As Object
        Return DirectCast(forms, My.MyProject.MyForms).StaticUncertainty
    End Function

    Friend Function GetReportFifteenForm(ByVal forms As Object) As Object
        Return DirectCast(forms, My.MyProject.MyForms).StaticUncertainty
    End Function

    Friend Function GetSchedule(ByVal forms As Object) As Object
        Return forms.Ablauf
    End Function

    Friend Function GetFlabgl(ByVal forms As Object) As Object
        Return DirectCast(forms, My.MyProject.MyForms).flabgl
    End Function

    Friend Function GetService(ByVal forms As Object) As Object
        Return forms.Service
    End Function

    Friend Function GetFlBlumen(ByVal forms As Object) As Object
        Return forms.FLBlumen
    End Function

    Friend Function GetShortRt(ByVal forms As Object) As Object
        Return DirectCast(forms, My.MyProject.MyForms).shortrt
    End Function

    Friend Function GetFlmm1Bl(ByVal forms As Object) As Object
        Return forms.GridEditorForm
    End Function

    Friend Function GetSilvMeal(ByVal forms As Object) As Object
        Return forms.SilvMeal
    End Function

    Friend Function GetFlowGg1(ByVal forms As Object) As Object
        Return forms.FlowGG1
    End Function

    Friend Function GetFlowMmc(ByVal forms As Object) As Object
        Return forms.FlowMMC
    End Function

    Friend Function GetSqPoisson(ByVal forms As Object) As Object
        Return forms.sqPoisson
    End Function

    Friend Function GetFmsStatus(ByVal forms As Object) As Object
        Return forms.FMSStat
    End Function

    Friend Function GetSqPolicy(ByVal forms As Object) As Object
        Return forms.StockPolicyForm
    End Function

    Friend Function GetFrmCompPoisson(ByVal forms As Object) As Object
        Return forms.frmCompPoisson
    End Function

    Friend Function GetSqSimul(ByVal forms As Object) As Object
        Return DirectCast(forms, My.MyProject.MyForms).sqsimul
    End Function

    Friend Function GetSsSimul(ByVal forms As Object) As Object
        Return DirectCast(forms, My.MyProject.MyForms).SSSimul
    End Function

    Friend Function GetTsSimul(ByVal forms As Object) As Object
        Return DirectCast(forms, My.MyProject.MyForms).tssimul
    End Function

    Friend Function GetFrmSnp(ByVal forms As Object) As Object
        Return forms.DiagramForm
    End Function

    Friend Function GetSsPol(ByVal forms As Object) As Object
        Return forms.sspol
    End Function

    Friend Function GetTsPol(ByVal forms As Object) As Object
        Return forms.tspol
    End Function

    Friend Function GetFrmSnp2(ByVal forms As Object) As Object
        Return forms.ExportForm
    End Function

    Friend Function GetStaticDynamic(ByVal forms As Object) As Object
        Return DirectCast(forms, My.MyProject.MyForms).StaticDynamic
    End Function

    Friend Function GetStaticUncertaintyRollend(ByVal forms As Object) As Object
        Return DirectCast(forms, My.MyProject.MyForms).StaticUncertaintyRollend
    End Function

    Friend Function GetStaticWarte(ByVal forms As Object) As Object
        Return DirectCast(forms, My.MyProject.MyForms).StaticWarte
    End Function

    Friend Function GetStochLosHeuristiken(ByVal forms As Object) As Object
        Return DirectCast(forms, My.MyProject.MyForms).StochLosHeuristiken
    End Function

    Friend Function GetHelpTile(ByVal forms As Object) As Object
        Return forms.frmHilfeKachel
    End Function

    Friend Function GetTalteno(ByVal forms As Object) As Object
        Return forms.Talteno
    End Function

    Friend Function GetHolt(ByVal forms As Object) As Object
        Return DirectCast(forms, My.MyProject.MyForms).Holt
    End Function

    Friend Function GetWinters(ByVal forms As Object) As Object
        Return DirectCast(forms, My.MyProject.MyForms).Winters
    End Function

    Friend Function GetTimeRange(ByVal forms As Object) As Object
        Return DirectCast(forms, My.MyProject.MyForms).ZeitReih
    End Function

    Friend Function GetHpprGr(ByVal forms As Object) As Object
        Return forms.ChartGridForm
    End Function

    Friend Function GetTrasub(ByVal forms As Object) As Object
        Return forms.Trasub1
    End Function

    Friend Function GetInst1(ByVal forms As Object) As Object
        Return forms.Inst1
    End Function

    Friend Function GetTrprob(ByVal forms As Object) As Object
        Return DirectCast(forms, My.MyProject.MyForms).TRPROB
    End Function

    Friend Function GetJohn2(ByVal forms As Object) As Object
        Return forms.GanttChartForm3
    End Function

    Friend Function GetUnitLocation(ByVal forms As Object) As Object
        Return DirectCast(forms, My.MyProject.MyForms).Uniloc
    End Function

    Friend Function GetKanban(ByVal forms As Object) As Object
        Return forms.KANBAN
    End Function

    Friend Function GetWarte(ByVal forms As Object) As Object
        Return forms.Warte
    End Function

    Friend Function GetKarGg1(ByVal forms As Object) As Object
        Return forms.ChartGridForm2
    End Function

    Friend Function GetFavoriteForm3(ByVal forms As Object) As Object
        Return forms.MainForm2
    End Function

    Friend Function GetLizenzDialog(ByVal forms As Object) As Object
        Return forms.LizenzDialog
    End Function

    Friend Function GetSfLp1(ByVal forms As Object) As Object
        Return DirectCast(forms, My.MyProject.MyForms).MainForm4
    End Function

    Friend Function GetDetailForm(ByVal forms As Object) As Object
        Return forms.rcpsp
    End Function

    Friend Function GetGanttView(ByVal forms As Object) As Object
        Return forms.Gantt
    End Function

    Friend Function GetFlowView(ByVal forms As Object) As Object
        Return DirectCast(forms, My.MyProject.MyForms).frmMain
    End Function

    Friend Function GetTransferReportForm(ByVal forms As Object) As Object
        Return forms.TransferReportForm
    End Function

    Friend Function GetFavoriteForm2(ByVal forms As Object) As Object
        Return forms.GanttForm
    End Function

End Module
End Namespace
