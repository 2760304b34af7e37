Namespace PMT
Partial Class POMGantt
    Inherits System.Windows.Forms.UserControl

    Public Event OperationExit As OperationExitEventHandler

    Public Event ResourceCaptionEnter As ResourceCaptionEnterEventHandler

    Public Event ResourceCaptionExit As ResourceCaptionExitEventHandler

    Public Event CustomDraw As CustomDrawEventHandler

    Public Event OperationDblClick As OperationDblClickEventHandler

    Public Event ResourceDblClick As ResourceDblClickEventHandler

    Public Event OperationClick As OperationClickEventHandler

    Public Event FormatPeriod As FormatPeriodEventHandler

    Public Event OperationMoveComplete As OperationMoveCompleteEventHandler

End Class
End Namespace
