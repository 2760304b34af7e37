Namespace PMT
Partial Class Gantt
    Inherits System.Windows.Forms.Form

End Class
End Namespace
