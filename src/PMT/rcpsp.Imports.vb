Imports C1.Win.C1Chart
Imports Lassalle.Flow
Imports System.Math

Namespace PMT
Partial Public Class rcpsp
    Inherits System.Windows.Forms.Form
End Class
End Namespace
