Namespace PMT
''' <summary>
''' Accessors of the form's own controls, as the other pieces of sqPoisson call them.
''' </summary>
Partial Class sqPoisson

    Friend Shared Function GetAnzahlLabel(ByVal target As Object) As Object
        Return CType(target, sqPoisson).AnzahlLabel
    End Function

    Friend Shared Function GetContextMenuOne(ByVal target As Object) As Object
        Return CType(target, sqPoisson).ContextMenuStrip1
    End Function

    Friend Shared Function GetDemandLabel(ByVal target As Object) As Object
        Return CType(target, sqPoisson).DemandLabel
    End Function

    Friend Shared Function GetEvrTextBox(ByVal target As Object) As Object
        Return CType(target, sqPoisson).EvrTextBox
    End Function

    Friend Shared Function GetGroupBoxTwo(ByVal target As Object) As Object
        Return CType(target, sqPoisson).GroupBox2
    End Function

    Friend Shared Function GetHScrollBarThree(ByVal target As Object) As Object
        Return CType(target, sqPoisson).HScrollBar3
    End Function

    Friend Shared Function GetHScrollBarTwo(ByVal target As Object) As Object
        Return CType(target, sqPoisson).HScrollBar2
    End Function

    Friend Shared Function GetHoldTextBox(ByVal target As Object) As Object
        Return CType(target, sqPoisson).HoldTextBox
    End Function

    Friend Shared Function GetHoldingCostLabel(ByVal target As Object) As Object
        Return CType(target, sqPoisson).HoldingCostLabel
    End Function

    Friend Shared Function GetListTwo(ByVal target As Object) As Object
        Return CType(target, sqPoisson).List2
    End Function

    Friend Shared Function GetMainMenu(ByVal target As Object) As Object
        Return CType(target, sqPoisson).MenuStrip1
    End Function

    Friend Shared Function GetMlTextBox(ByVal target As Object) As Object
        Return CType(target, sqPoisson).MlTextBox
    End Function

    Friend Shared Function GetOrderQuantityCheckBox(ByVal target As Object) As Object
        Return CType(target, sqPoisson).OrderQuantityCheckBox
    End Function

    Friend Shared Function GetOrderQuantityTextBox(ByVal target As Object) As Object
        Return CType(target, sqPoisson).OrderQuantityTextBox
    End Function

    Friend Shared Function GetPeinTextBox(ByVal target As Object) As Object
        Return CType(target, sqPoisson).PeinTextBox
    End Function

    Friend Shared Function GetPeriodicMonitoringCheckBox(ByVal target As Object) As Object
        Return CType(target, sqPoisson).PeriodicMonitoringCheckBox
    End Function

    Friend Shared Function GetProbabilityGrid(ByVal target As Object) As Object
        Return CType(target, sqPoisson).ProbabilityGrid
    End Function

    Friend Shared Function GetReorderPointCheckBox(ByVal target As Object) As Object
        Return CType(target, sqPoisson).ReorderPointCheckBox
    End Function

    Friend Shared Function GetServControl(ByVal target As Object) As Object
        Return CType(target, sqPoisson).ServTextBox
    End Function

    Friend Shared Function GetSetupControl(ByVal target As Object) As Object
        Return CType(target, sqPoisson).SetupTextBox
    End Function

    Friend Shared Function GetSetupCostLabel(ByVal target As Object) As Object
        Return CType(target, sqPoisson).SetupCostLabel
    End Function

    Friend Shared Function GetSizerOne(ByVal target As Object) As Object
        Return CType(target, sqPoisson).C1Sizer1
    End Function

    Friend Shared Function GetSumLabel(ByVal target As Object) As Object
        Return CType(target, sqPoisson).SumLabel
    End Function

    Friend Shared Function GetSumTextBox(ByVal target As Object) As Object
        Return CType(target, sqPoisson).SumTextBox
    End Function

    Friend Shared Function GetTableLayoutOne(ByVal target As Object) As Object
        Return CType(target, sqPoisson).TableLayoutPanel1
    End Function

    Friend Shared Function GetFlexChart(ByVal target As Object) As Object
        Return CType(target, sqPoisson).FlexChart1
    End Function

    Friend Shared Function GetButtonOne(ByVal target As Object) As Object
        Return CType(target, sqPoisson).Button1
    End Function

    Friend Shared Function GetServiceLevelLabel(ByVal target As Object) As Object
        Return CType(target, sqPoisson).ServiceLevelLabel
    End Function

End Class
End Namespace
