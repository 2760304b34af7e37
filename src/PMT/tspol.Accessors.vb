Namespace PMT
Partial Class tspol
    Private components As System.ComponentModel.IContainer
    Private HoldingCost As Single, SetupCost As Single, LeadTime As Single
    Private CycleLength As Single, DemandStdDev As Single, ExpectedDemand As Single, OrderLevel As Single
    Private LossCycle As Single, LossLeadTime As Single, SafetyFactor As Single, SafetyStock As Single
    Private ServiceProbability As Single, StockoutProbability As Single

    Friend Shared Function GetButtonControl(ByVal target As Object) As Object
        Return CType(target, tspol).Button1
    End Function

    Friend Shared Function GetCopyImageMenuItem(ByVal target As Object) As Object
        Return CType(target, tspol).CopyImageToolStripMenuItem
    End Function

    Friend Shared Function GetCopyMenuItem(ByVal target As Object) As Object
        Return CType(target, tspol).CopyToolStripMenuItem
    End Function

    Friend Shared Function GetCycleCheckBox(ByVal target As Object) As Object
        Return CType(target, tspol).CycleCheckBox
    End Function

    Friend Shared Function GetCycleTextBox(ByVal target As Object) As Object
        Return CType(target, tspol).CycleTextBox
    End Function

    Friend Shared Function GetEndMenuItem(ByVal target As Object) As Object
        Return CType(target, tspol).EndToolStripMenuItem
    End Function

    Friend Shared Function GetEvR(ByVal target As Object) As Object
        Return CType(target, tspol).EvRTextBox
    End Function

    Friend Shared Function GetEvonDLabel(ByVal target As Object) As Object
        Return CType(target, tspol).EvonLabel
    End Function

    Friend Shared Function GetExcelSaveMenuItem(ByVal target As Object) As Object
        Return CType(target, tspol).ExcelSaveToolStripMenuItem
    End Function

    Friend Shared Function GetFirstContextMenu(ByVal target As Object) As Object
        Return CType(target, tspol).GridContextMenu
    End Function

    Friend Shared Function GetFirstListControl(ByVal target As Object) As Object
        Return CType(target, tspol).C1FlexGrid1
    End Function

    Friend Shared Function GetFlexChartControl(ByVal target As Object) As Object
        Return CType(target, tspol).FlexChart1
    End Function

    Friend Shared Function GetHoldField(ByVal target As Object) As Object
        Return CType(target, tspol).HoldTextBox
    End Function

    Friend Shared Function GetHoldingCostLabel(ByVal target As Object) As Object
        Return CType(target, tspol).HoldingCostLabel
    End Function

    Friend Shared Function GetLayoutPanelControl(ByVal target As Object) As Object
        Return CType(target, tspol).TableLayoutPanel1
    End Function

    Friend Shared Function GetLeadtimeEvField(ByVal target As Object) As Object
        Return CType(target, tspol).EvLTextBox
    End Function

    Friend Shared Function GetLeadtimeLabel(ByVal target As Object) As Object
        Return CType(target, tspol).LeadtimeLabel
    End Function

    Friend Shared Function GetLevelCheckBox(ByVal target As Object) As Object
        Return CType(target, tspol).LevelCheckBox
    End Function

    Friend Shared Function GetLevelTextBox(ByVal target As Object) As Object
        Return CType(target, tspol).LevelTextBox
    End Function

    Friend Shared Function GetMenuStrip(ByVal target As Object) As Object
        Return CType(target, tspol).MenuStrip1
    End Function

    Friend Shared Function GetPrintImageMenuItem(ByVal target As Object) As Object
        Return CType(target, tspol).PrintImageToolStripMenuItem
    End Function

    Friend Shared Function GetPrintMenuItem(ByVal target As Object) As Object
        Return CType(target, tspol).PrintToolStripMenuItem
    End Function

    Friend Shared Function GetSaveImageMenuItem(ByVal target As Object) As Object
        Return CType(target, tspol).SaveImageToolStripMenuItem
    End Function

    Friend Shared Function GetSecondListControl(ByVal target As Object) As Object
        Return CType(target, tspol).C1FlexGrid2
    End Function

    Friend Shared Function GetServiceLevelField(ByVal target As Object) As Object
        Return CType(target, tspol).ServiceLevelTextBox
    End Function

    Friend Shared Function GetServiceLevelLabel(ByVal target As Object) As Object
        Return CType(target, tspol).ServiceLevelLabel
    End Function

    Friend Shared Function GetSetupCostLabel(ByVal target As Object) As Object
        Return CType(target, tspol).SetupCostLabel
    End Function

    Friend Shared Function GetSetupField(ByVal target As Object) As Object
        Return CType(target, tspol).SetupTextBox
    End Function

    Friend Shared Function GetSigmaLabel(ByVal target As Object) As Object
        Return CType(target, tspol).SigmaLabel
    End Function

    Friend Shared Function GetSizerControl(ByVal target As Object) As Object
        Return CType(target, tspol).C1Sizer1
    End Function

    Friend Shared Function GetSvRField(ByVal target As Object) As Object
        Return CType(target, tspol).SvRTextBox
    End Function

    Friend Shared Function GetTeXClipboardMenuItem(ByVal target As Object) As Object
        Return CType(target, tspol).TeXClipboardToolStripMenuItem
    End Function

End Class
End Namespace
