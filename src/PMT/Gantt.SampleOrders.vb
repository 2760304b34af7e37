' Builds a fixed set of sample production orders for the Gantt form and stores them in the shared
' _tasks list, which is the only state this code writes. Daten creates one order per loop pass,
' fills it through the Set* helpers chosen by the pass number, and appends it to _tasks. Within
' each case, the product is set before the name, because the name is built by reading the product
' back from the order.
Namespace PMT
Partial Public Class Gantt
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds the sample data from scratch on every call. Other form code that reads _tasks sees
    ''' the new list only after this method returns.
    ''' </summary>
    Public Sub Daten()
        ' Holds the order currently being filled. It is reassigned at the start of each pass
        ' before any setter touches it.
        Dim b As Geometry.UiDefaults.ProductionOrder

        ' Assigning a new list drops whatever the previous call produced, so calling Daten twice
        ' gives the same set of orders rather than a doubled list.
        _tasks = New List(Of Geometry.UiDefaults.ProductionOrder)

        ' The pass number a selects the case below, and it is never stored on the order itself.
        For a As Integer = 1 To 20
            ' A fresh instance on each pass keeps one order's settings from carrying over into the
            ' next.
            b = New Geometry.UiDefaults.ProductionOrder

            ' The cases are grouped by ascending period: cases 1 to 3 use period 1, 4 to 6 period
            ' 2, 7 and 8 period 3, 9 to 11 period 4, 12 to 14 period 5, and 15 period 6.
            Select Case a
                Case 1
                    ' Every case passes 10.0F as the weight and machine 1 or 2. Only the period,
                    ' machine, product and processing time differ between orders.
                    SetJobPeriod(b, 1)
                    SetJobMachine(b, 1)
                    SetJobProduct(b, 2)
                    SetJobWeight(b, 10.0F)
                    SetJobProcessingTime(b, 108.7969F)
                    ' GetJobProduct reads back the value set two lines above, so case 1 passes "2"
                    ' as the second argument. Moving SetJobName above SetJobProduct would pass
                    ' whatever product the new instance starts with.
                    SetJobName(b, ConcatStrings(LoadObjectByIndex(5336), GetJobProduct(b).ToString))
                    ' Each case passes opposite values to SetItemIndex and SetJobTotal, either 0
                    ' then 1 or 1 then 0, and always calls SetItemIndex first.
                    SetItemIndex(b, 0)
                    SetJobTotal(b, 1)
                ' Case 2 has the same period and machine as case 1 but product 1 and a much
                ' shorter processing time, 22.666 against 108.7969.
                Case 2
                    SetJobPeriod(b, 1)
                    SetJobMachine(b, 1)
                    SetJobProduct(b, 1)
                    SetJobWeight(b, 10.0F)
                    SetJobProcessingTime(b, 22.666F)
                    SetJobName(b, ConcatStrings(LoadObjectByIndex(5336), GetJobProduct(b).ToString))
                    SetItemIndex(b, 0)
                    SetJobTotal(b, 1)
                Case 3
                    SetJobPeriod(b, 1)
                    SetJobMachine(b, 2)
                    SetJobProduct(b, 3)
                    SetJobWeight(b, 10.0F)
                    SetJobProcessingTime(b, 125.32554F)
                    SetJobName(b, ConcatStrings(LoadObjectByIndex(5336), GetJobProduct(b).ToString))
                    SetItemIndex(b, 0)
                    SetJobTotal(b, 1)
                ' From here, periods repeat across several cases, so a single period can hold
                ' orders for both machines.
                Case 4
                    SetJobPeriod(b, 2)
                    SetJobMachine(b, 1)
                    SetJobProduct(b, 1)
                    SetJobWeight(b, 10.0F)
                    SetJobProcessingTime(b, 43.2715F)
                    SetJobName(b, ConcatStrings(LoadObjectByIndex(5336), GetJobProduct(b).ToString))
                    SetItemIndex(b, 1)
                    SetJobTotal(b, 0)
                Case 5
                    SetJobPeriod(b, 2)
                    SetJobMachine(b, 2)
                    SetJobProduct(b, 3)
                    SetJobWeight(b, 10.0F)
                    SetJobProcessingTime(b, 97.2135F)
                    SetJobName(b, ConcatStrings(LoadObjectByIndex(5336), GetJobProduct(b).ToString))
                    SetItemIndex(b, 1)
                    SetJobTotal(b, 0)
                Case 6
                    SetJobPeriod(b, 2)
                    SetJobMachine(b, 2)
                    SetJobProduct(b, 4)
                    SetJobWeight(b, 10.0F)
                    SetJobProcessingTime(b, 92.78644F)
                    SetJobName(b, ConcatStrings(LoadObjectByIndex(5336), GetJobProduct(b).ToString))
                    SetItemIndex(b, 0)
                    SetJobTotal(b, 1)
                Case 7
                    SetJobPeriod(b, 3)
                    SetJobMachine(b, 1)
                    SetJobProduct(b, 1)
                    SetJobWeight(b, 10.0F)
                    SetJobProcessingTime(b, 101.10487F)
                    SetJobName(b, ConcatStrings(LoadObjectByIndex(5336), GetJobProduct(b).ToString))
                    SetItemIndex(b, 1)
                    SetJobTotal(b, 0)
                Case 8
                    SetJobPeriod(b, 3)
                    SetJobMachine(b, 2)
                    SetJobProduct(b, 4)
                    SetJobWeight(b, 10.0F)
                    SetJobProcessingTime(b, 58.6139F)
                    SetJobName(b, ConcatStrings(LoadObjectByIndex(5336), GetJobProduct(b).ToString))
                    SetItemIndex(b, 1)
                    SetJobTotal(b, 0)
                ' Period 4 has three orders, two of them on machine 1 (cases 9 and 10) and one on
                ' machine 2.
                Case 9
                    SetJobPeriod(b, 4)
                    SetJobMachine(b, 1)
                    SetJobProduct(b, 1)
                    SetJobWeight(b, 10.0F)
                    SetJobProcessingTime(b, 125.84742F)
                    SetJobName(b, ConcatStrings(LoadObjectByIndex(5336), GetJobProduct(b).ToString))
                    SetItemIndex(b, 1)
                    SetJobTotal(b, 0)
                Case 10
                    SetJobPeriod(b, 4)
                    SetJobMachine(b, 1)
                    SetJobProduct(b, 3)
                    SetJobWeight(b, 10.0F)
                    SetJobProcessingTime(b, 64.15258F)
                    SetJobName(b, ConcatStrings(LoadObjectByIndex(5336), GetJobProduct(b).ToString))
                    SetItemIndex(b, 0)
                    SetJobTotal(b, 1)
                Case 11
                    SetJobPeriod(b, 4)
                    SetJobMachine(b, 2)
                    SetJobProduct(b, 4)
                    SetJobWeight(b, 10.0F)
                    SetJobProcessingTime(b, 66.19F)
                    SetJobName(b, ConcatStrings(LoadObjectByIndex(5336), GetJobProduct(b).ToString))
                    SetItemIndex(b, 1)
                    SetJobTotal(b, 0)
                Case 12
                    ' Case 12 carries the largest processing time in the data, 132.09001.
                    SetJobPeriod(b, 5)
                    SetJobMachine(b, 1)
                    SetJobProduct(b, 3)
                    SetJobWeight(b, 10.0F)
                    SetJobProcessingTime(b, 132.09001F)
                    SetJobName(b, ConcatStrings(LoadObjectByIndex(5336), GetJobProduct(b).ToString))
                    SetItemIndex(b, 1)
                    SetJobTotal(b, 0)
                Case 13
                    SetJobPeriod(b, 5)
                    SetJobMachine(b, 2)
                    SetJobProduct(b, 4)
                    SetJobWeight(b, 10.0F)
                    SetJobProcessingTime(b, 46.1562F)
                    SetJobName(b, ConcatStrings(LoadObjectByIndex(5336), GetJobProduct(b).ToString))
                    SetItemIndex(b, 1)
                    SetJobTotal(b, 0)
                Case 14
                    SetJobPeriod(b, 5)
                    SetJobMachine(b, 1)
                    SetJobProduct(b, 2)
                    SetJobWeight(b, 10.0F)
                    SetJobProcessingTime(b, 57.9099F)
                    SetJobName(b, ConcatStrings(LoadObjectByIndex(5336), GetJobProduct(b).ToString))
                    SetItemIndex(b, 0)
                    SetJobTotal(b, 1)
                Case 15
                    ' Case 15 is the only order in period 6 and the last one configured.
                    SetJobPeriod(b, 6)
                    SetJobMachine(b, 1)
                    SetJobProduct(b, 2)
                    SetJobWeight(b, 10.0F)
                    SetJobProcessingTime(b, 90.44932F)
                    SetJobName(b, ConcatStrings(LoadObjectByIndex(5336), GetJobProduct(b).ToString))
                    SetItemIndex(b, 1)
                    SetJobTotal(b, 0)
            End Select

            ' The Add call sits after End Select, so it runs on every pass, including passes whose
            ' number matches none of the cases.
            _tasks.Add(b)
        Next
    End Sub
End Class
End Namespace
