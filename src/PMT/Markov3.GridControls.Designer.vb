Namespace PMT
Partial Class Markov3
    Inherits System.Windows.Forms.Form

    Protected WithEvents list2 As C1.Win.C1FlexGrid.C1FlexGrid
    Protected WithEvents glsys As C1.Win.C1FlexGrid.C1FlexGrid

End Class
End Namespace
