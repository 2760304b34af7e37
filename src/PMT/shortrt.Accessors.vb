Namespace PMT
Partial Class shortrt

    Friend Shared Function GetList1(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, shortrt).list1
    End Function

    Friend Shared Function GetList2(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, shortrt).list2
    End Function

    Friend Shared Function GetGridSys(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, shortrt).glsys
    End Function

    Friend Shared Function GetContextMenuStrip(target As Object) As System.Windows.Forms.ContextMenuStrip
        Return DirectCast(target, shortrt).ContextMenuStrip1
    End Function

    Friend Shared Function GetErrorProvider(target As Object) As System.Windows.Forms.ErrorProvider
        Return DirectCast(target, shortrt).ErrorProvider1
    End Function
End Class
End Namespace
