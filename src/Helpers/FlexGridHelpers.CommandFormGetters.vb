Namespace Helpers
Partial Module FlexGridHelpers

#Region "Form getters"
    ' PMT/PMTMain.CommandHandlers.vb's HandleCommand13Click and HandleCommand22Click name these getters;
    ' no class of the tree answers to them (shared/LAUNCHER.md), so, like GetTransferReportForm,
    ' they ask My.Forms for a form of that name.
    Friend Function GetCommand13Form(ByVal forms As Object) As Object
        Return forms.Command13Form
    End Function

    Friend Function GetCommand22Form(ByVal forms As Object) As Object
        Return forms.Command22Form
    End Function
#End Region

End Module
End Namespace
