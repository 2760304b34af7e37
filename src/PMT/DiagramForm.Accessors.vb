Namespace PMT
Partial Class DiagramForm

    Friend Shared Function GetConstantsGroup0(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, DiagramForm).Konstanten0
    End Function

    Friend Shared Function GetConstantsGroup1(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, DiagramForm).Konstanten1
    End Function

    Friend Shared Function GetConstantsGroup2(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, DiagramForm).Konstanten2
    End Function

    Friend Shared Function GetDataGroup0(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, DiagramForm).Daten0
    End Function

    Friend Shared Function GetDataGroup1(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, DiagramForm).Daten1
    End Function

    Friend Shared Function GetDataGroup2(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, DiagramForm).Daten2
    End Function

    Friend Shared Function GetList1(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, DiagramForm).List1
    End Function

    Friend Shared Function GetList20(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, DiagramForm).List20
    End Function

    Friend Shared Function GetList21(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, DiagramForm).List21
    End Function

    Friend Shared Function GetProdBox(target As Object) As System.Windows.Forms.TextBox
        Return DirectCast(target, DiagramForm).ProdBox
    End Function

    Friend Shared Function GetPerBox(target As Object) As System.Windows.Forms.TextBox
        Return DirectCast(target, DiagramForm).PerBox
    End Function

    Friend Shared Function GetFlexChart1(target As Object) As C1.Win.Chart.FlexChart
        Return DirectCast(target, DiagramForm).FlexChart1
    End Function
End Class
End Namespace
