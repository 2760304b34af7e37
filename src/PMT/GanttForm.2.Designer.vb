Namespace PMT
Partial Class GanttForm
    Inherits System.Windows.Forms.Form

End Class
End Namespace
