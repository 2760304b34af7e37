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
    ' Wrappers of DiagramForm (arrays, grids, messages)
    Friend Shared Sub SetArrayValue3(values As Single(,,), a As Integer, b As Integer, c As Integer, value As Single)
        values(a, b, c) = value
    End Sub

    Friend Shared Sub SetArrayValue2(values As Single(,), a As Integer, b As Integer, value As Single)
        values(a, b) = value
    End Sub

    Friend Shared Function GetArrayValue2(values As Single(,), a As Integer, b As Integer) As Single
        Return values(a, b)
    End Function

    Friend Shared Function GetArrayValue3(values As Single(,,), a As Integer, b As Integer, c As Integer) As Single
        Return values(a, b, c)
    End Function

    Friend Shared Function ReadArrayValue3(values As Single(,,), a As Integer, b As Integer, c As Integer) As Single
        Return values(a, b, c)
    End Function

    Friend Shared Function ConvertToSingle(value As Object) As Single
        Return CSng(Val(value))
    End Function

    Friend Shared Function ParseStringValue(text As Object) As Double
        Return Val(text)
    End Function

    Friend Shared Function IntegerToText(value As Integer) As String
        Return CStr(value)
    End Function

    Friend Shared Function GetGridColumnAt(cols As Object, index As Integer) As Object
        Return DirectCast(cols, C1.Win.C1FlexGrid.ColumnCollection)(index)
    End Function

    Friend Shared Sub SetGridColumnWidth(column As Object, value As Integer)
        DirectCast(column, C1.Win.C1FlexGrid.Column).Width = value
    End Sub

    Friend Shared Sub SetRowColVisible(column As Object, value As Boolean)
        DirectCast(column, C1.Win.C1FlexGrid.Column).Visible = value
    End Sub

    Friend Shared Sub AutoSizeGridRows(grid As Object, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer, extra As Integer, flags As C1.Win.C1FlexGrid.AutoSizeFlags)
        DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGrid).AutoSizeRows(r1, c1, r2, c2, extra, flags)
    End Sub

    Friend Shared Function GetErrorProvider1(target As Object) As Object
        Return DirectCast(target, DiagramForm).ErrorProvider1
    End Function

    Friend Shared Sub CenterForm(form As Object)
        PMT.pomall.Zentrier(form)
    End Sub

    Friend Shared Sub ApplyFlexChartStyle(chart As Object)
        PMT.pomall.FlexchartStil(chart)
    End Sub

    Friend Shared Sub ShowMinMessage(box As Object, minimum As Integer, name As Object)
        PMT.pomall.MinMeld(box, minimum, name)
    End Sub

    Friend Shared Sub ShowMaxMessage(box As Object, maximum As Integer, name As Object)
        PMT.pomall.MaxMeld(box, maximum, name)
    End Sub

    Friend Shared Sub PrintGrid(grid As Object, title As Object)
        PMT.pomall.fgDrucken(grid, title)
    End Sub

    Friend Shared Sub SaveGridAsExcel(grid As Object, workbook As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, workbook)
    End Sub

    Friend Shared Sub CopyGridAsTex(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

    Friend Shared Sub CopyGrid(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub
End Class
End Namespace