Namespace PMT
''' <summary>
''' Accessors of the form's own controls, as the other pieces of sspol call them.
''' </summary>
Partial Class sspol

    Friend Shared Function GetButton1(ByVal target As Object) As Object
        Return CType(target, sspol).Button1
    End Function

    Friend Shared Function GetChkDiffSs(ByVal target As Object) As Object
        Return CType(target, sspol).chkDiffSs
    End Function

    Friend Shared Function GetHoldingInput(ByVal target As Object) As Object
        Return CType(target, sspol).HoldingInput
    End Function

    Friend Shared Function GetLowerBoundInput(ByVal target As Object) As Object
        Return CType(target, sspol).LowerBoundInput
    End Function

    Friend Shared Function GetQeinInput(ByVal target As Object) As Object
        Return CType(target, sspol).QeinInput
    End Function

    Friend Shared Function GetResultGrid(ByVal target As Object) As Object
        Return CType(target, sspol).ResultGrid
    End Function

    Friend Shared Function GetResultInput(ByVal target As Object) As Object
        Return CType(target, sspol).ResultInput
    End Function

    Friend Shared Function GetServiceInput(ByVal target As Object) As Object
        Return CType(target, sspol).ServiceInput
    End Function

    Friend Shared Function GetServiceLevelGrid(ByVal target As Object) As Object
        Return CType(target, sspol).ServiceLevelGrid
    End Function

    Friend Shared Function GetSetupInput(ByVal target As Object) As Object
        Return CType(target, sspol).SetupInput
    End Function

    Friend Shared Function GetUpperBoundInput(ByVal target As Object) As Object
        Return CType(target, sspol).UpperBoundInput
    End Function

End Class
End Namespace
