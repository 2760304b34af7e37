Namespace PMT
''' <summary>
''' Accessors of the form's own controls, as the other pieces of StockPolicyForm call them.
''' </summary>
Partial Class StockPolicyForm

    Private _tolerance As Double
    Private _minWidth As Single, _maxWidth As Single, _minHeight As Single, _maxHeight As Single
    Private _padding As Single, _margin As Single

    Friend Sub ShowHelp(ByVal url As String)
        Help.ShowHelp(Me, url)
    End Sub

    Friend Sub SetSaveFileDialog1(ByVal value As SaveFileDialog)
        SaveFileDialog1 = value
    End Sub

    Friend Sub SetErrorProvider1(ByVal value As ErrorProvider)
        ErrorProvider1 = value
    End Sub

    Friend Function GetErrorProvider1() As ErrorProvider
        Return ErrorProvider1
    End Function

    Friend Shared Function GetOrderQuantityBox(ByVal target As Object) As Object
        Return CType(target, StockPolicyForm).OrderQuantityTextBox
    End Function

    Friend Shared Function GetEvaluationRight(ByVal target As Object) As Object
        Return CType(target, StockPolicyForm).EvaluationRight
    End Function

    Friend Shared Function GetHoldingCostBox(ByVal target As Object) As Object
        Return CType(target, StockPolicyForm).HoldTextBox
    End Function

    Friend Shared Function GetSetupCostBox(ByVal target As Object) As Object
        Return CType(target, StockPolicyForm).SetupTextBox
    End Function

    Friend Shared Function GetButton1Control(ByVal target As Object) As Object
        Return CType(target, StockPolicyForm).Button1
    End Function

    Friend Shared Function GetReorderPointCheck(ByVal target As Object) As Object
        Return CType(target, StockPolicyForm).ReorderPointCheckBox
    End Function

    Friend Shared Function GetEvaluationLeft(ByVal target As Object) As Object
        Return CType(target, StockPolicyForm).EvaluationLeft
    End Function

    Friend Shared Function GetOrderQuantityCheck(ByVal target As Object) As Object
        Return CType(target, StockPolicyForm).OrderQuantityCheckBox
    End Function

    Friend Shared Function GetDeficitCheck(ByVal target As Object) As Object
        Return CType(target, StockPolicyForm).DeficitCheckBox
    End Function

    Friend Shared Function GetReorderPointBox(ByVal target As Object) As Object
        Return CType(target, StockPolicyForm).ReorderPointTextBox
    End Function

    Friend Shared Function GetMissingMenuItem(ByVal target As Object) As Object
        Return CType(target, StockPolicyForm).MissingMenuItem
    End Function

    Friend Shared Function GetServiceRight(ByVal target As Object) As Object
        Return CType(target, StockPolicyForm).ServiceRight
    End Function

    Friend Shared Function GetServiceLevelBox(ByVal target As Object) As Object
        Return CType(target, StockPolicyForm).ServTextBox
    End Function

    Friend Shared Function GetServiceLevelLabel(ByVal target As Object) As Object
        Return CType(target, StockPolicyForm).ServiceLevelLabel
    End Function

    ''' <summary>
    ''' Hands a grid cell's text on unchanged to the parse.
    ''' </summary>
    Friend Shared Function ForwardToHelper(ByVal text As Object) As Object
        Return text
    End Function

End Class
End Namespace
