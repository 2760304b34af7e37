Namespace PMT
Partial Class QualKon
  Inherits System.Windows.Forms.Form

End Class
End Namespace
