' Clears the RCPSP form's per-activity arrays, tables, grids and result count, names up to twenty
' activities, and ranks activities by one of seven priority rules. InitializeArrays zeroes the
' shared form fields and then calls ResetArrays. RankActivities reads Factors, ChildCounts, Ranks
' (each activity's successor list), Residuals and _precedenceMatrix. It fills Amounts with one key
' per activity, sorts an index array by those keys, and then overwrites Amounts with each
' activity's position in that order.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Localization


Namespace PMT
Partial Public Class RCPSPinventory
    Inherits System.Windows.Forms.Form

#Region " RCPSP-Variables "
#End Region

#Region "Subs and Functions RCPSP"

    ''' <summary>
    ''' Zeroes slots 1 to 20 of the per-activity arrays and the 20 by 20 tables, wipes whole arrays
    ''' with Array.Clear, and empties both grids. ResetArrays runs last because it also covers slot
    ''' 0 and Residuals, which this loop leaves untouched.
    ''' </summary>
    Private Sub InitializeArrays()
        Dim row As Integer, col As Integer

        For row = 1 To 20
            _startTimes(row) = 0
            _finishTimes(row) = 0
            Averages(row) = 0
            Variances(row) = 0
            UiDefaults.Factors(row) = 0
            UiDefaults.Durations(row) = 0
            UiDefaults.ChildCounts(row) = 0

            For col = 1 To 20
                UiDefaults.PredecessorTable(row, col) = 0
                UiDefaults.Ranks(row, col) = 0
            Next col
        Next row

        Array.Clear(UiDefaults.Sizes, 0, UiDefaults.Sizes.Length)
        Array.Clear(_precedenceMatrix, 0, _precedenceMatrix.Length)
        Array.Clear(ActivityDurations, 0, ActivityDurations.Length)

        GetSystemGrid(Me).Clear(ClearFlags.Content)
        GetResultGrid(Me).Clear(ClearFlags.Content)
        GetResultGrid(Me).Visible = True
        GetFirstButton(Me).Text = GetResourceByIndex(5418) & SharedState.CaptionSuffix

        ResultCount = 0

        Call ResetArrays()

    End Sub


    ''' <summary>
    ''' The loop starts at 0 and ends at 20, so each array it writes must hold at least 21 elements.
    ''' </summary>
    Private Sub ResetArrays()
        Dim x As Integer

        For x = 0 To 20
            _startTimes(x) = 0
            _finishTimes(x) = 0
            Averages(x) = 0
            Variances(x) = 0
            Residuals(x) = 0
        Next x

        ResultCount = 0

    End Sub


    Public Sub BestAnzahlRes()



    End Sub

    ''' <summary>
    ''' The project name and slot number are joined with a dot, so a project named P gives labels
    ''' P.1 to P.20.
    ''' </summary>
    Public Sub NamenInit()
        Dim pp As Integer

        For pp = 1 To 20
            UiDefaults.LabelTexts(pp) = Dump_ProjectName & "." & pp.ToString
        Next pp

    End Sub


    ''' <summary>
    ''' The result is left in Amounts as a rank, not a key. Mode 1 sorts ascending and modes 2 to 7
    ''' sort descending.
    ''' </summary>
    Private Sub RankActivities(ByVal mode As Integer)
        Dim order(_activityCount) As Integer
        Dim act As Integer, other As Integer, via As Integer, res As Integer
        Dim total As Integer
        Dim direct(,) As Object
        Dim reach(,) As Object

        For act = 1 To _activityCount
            order(act) = act
        Next act

        ' A mode outside 1 to 7 sorts nothing, so order stays the identity and each activity ends
        ' with Amounts equal to its own number.
        Select Case mode
            Case 1
                ' Activities whose factor is zero or negative are skipped and keep whatever
                ' Amounts held before this call. CInt rounds halves to even, so a factor of 2.5
                ' becomes 2.
                For act = 1 To _activityCount
                    If UiDefaults.Factors(act) > 0 Then
                        Amounts(act) = CInt(UiDefaults.Factors(act))
                    End If
                Next act
                Call SortWithIndexAscending(_activityCount, Amounts, order)

            Case 2
                For act = 1 To _activityCount
                    If UiDefaults.Factors(act) > 0 Then
                        Amounts(act) = CInt(UiDefaults.Factors(act))
                    End If
                Next act
                Call SortWithIndexDescending(_activityCount, Amounts, order)

            Case 3
                For act = 1 To _activityCount
                    If UiDefaults.ChildCounts(act) > 0 Then
                        Amounts(act) = UiDefaults.ChildCounts(act)
                    End If
                Next act
                Call SortWithIndexDescending(_activityCount, Amounts, order)

            Case 4
                For act = 1 To _activityCount
                    Amounts(act) = CInt(Residuals(act))
                Next act
                Call SortWithIndexDescending(_activityCount, Amounts, order)

            Case 5
                For act = 1 To _activityCount
                    total = 0
                    For res = 1 To _resourceCount
                        ' Each activity's row is summed over all resources and scaled by its
                        ' factor. For example, a factor of 3 with row values 2 and 1 gives 9.
                        total = total + _precedenceMatrix(act, res)
                    Next res
                    Amounts(act) = CInt(UiDefaults.Factors(act) * total)
                Next act
                Call SortWithIndexDescending(_activityCount, Amounts, order)

            Case 6
                ' Adds the successors' Factors, not their Amounts, so the result is the same in
                ' any loop order. For example, a factor of 2 with successors of 3 and 4 gives 9.
                ' The last activity is updated here as well, so no earlier value is kept.
                For act = _activityCount To 1 Step -1
                    Amounts(act) = CInt(UiDefaults.Factors(act))
                    For other = 1 To UiDefaults.ChildCounts(act)
                        Amounts(act) = CInt(Amounts(act) + UiDefaults.Factors(UiDefaults.Ranks(act, other)))
                    Next other
                Next act
                Call SortWithIndexDescending(_activityCount, Amounts, order)

            Case 7
                ReDim direct(_activityCount, _activityCount)
                ReDim reach(_activityCount, _activityCount)

                For act = 1 To _activityCount
                    For other = 1 To _activityCount
                        direct(act, other) = 0
                        reach(act, other) = 0
                    Next other
                Next act

                For act = 1 To _activityCount
                    For other = 1 To UiDefaults.ChildCounts(act)
                        ' The cell direct(s, a) is set to 1 when s appears in a's successor list.
                        direct(UiDefaults.Ranks(act, other), act) = 1
                    Next other
                Next act

                For act = 1 To _activityCount
                    reach(act, act) = 1
                Next act

                ' This counts paths from other to act. It is correct only when every predecessor
                ' has a lower number than its successors, because via stays below act and rows are
                ' filled in increasing act order. For the chain 1 to 2 to 3, reach(3,1) =
                ' direct(3,2) * reach(2,1) = 1.
                For act = 1 To _activityCount
                    For other = 1 To act - 1
                        For via = other To act - 1
                            reach(act, other) = reach(act, other) + direct(act, via) * reach(via, other)
                        Next via
                    Next other
                Next act

                ' Each activity gets the count of higher-numbered activities it can reach, which
                ' gives 2, 1 and 0 for the chain 1 to 2 to 3.
                For other = 1 To _activityCount
                    Amounts(other) = 0
                    For act = other + 1 To _activityCount
                        If reach(act, other) > 0 Then
                            Amounts(other) = Amounts(other) + 1
                        End If
                    Next act
                Next other
                Call SortWithIndexDescending(_activityCount, Amounts, order)

        End Select

        ' Keys are replaced by positions. If order is 3, 1, 2, then Amounts(3) = 1, Amounts(1) = 2
        ' and Amounts(2) = 3.
        For act = 1 To _activityCount
            Amounts(order(act)) = act
        Next act

    End Sub

#End Region
End Class
End Namespace
