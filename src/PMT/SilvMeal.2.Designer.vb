Namespace PMT
Partial Class SilvMeal
    Inherits System.Windows.Forms.Form

End Class
End Namespace
