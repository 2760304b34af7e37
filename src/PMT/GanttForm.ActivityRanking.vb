' Ranks the schedule's activity rows by one of seven keys and writes each row's resulting rank
' into _criticalPath, resizes grid columns when the sizer splitter moves, and copies per-row and
' per-activity values into the shared Geometry.UiDefaults tables. RankActivities fills
' _criticalPath with a key, sorts it together with an index array, and then converts that order
' into ranks. RowCount bounds the ranking and the Offsets copy, while _activityCount bounds the
' RatioTable copy and sets NodeCount.
Namespace PMT
Partial Public Class GanttForm
    Inherits System.Windows.Forms.Form

    Private _activityCount As Integer
    Private RowCount As Integer

    ''' <summary>
    ''' art picks the key: 1 and 2 use factors (ascending, then descending), 3 uses child counts, 4
    ''' uses scores, 5 uses factor times raw value, 6 adds successor factors, and 7 counts all
    ''' transitive successors.
    ''' </summary>
    Private Sub RankActivities(ByVal art As Integer)
        Dim order() As Integer
        Dim row, col, k As Integer
        Dim links(,) As Object
        Dim reach(,) As Object

        ' Arrays are 1-based and index 0 is unused; order starts as the identity, so an art
        ' outside 1–7 gives each row its own index as its rank.
        ReDim order(RowCount)
        For row = 1 To RowCount
            order(row) = row
        Next row

        Select Case art
            Case 1
                For row = 1 To RowCount
                    ' Rows whose value is zero or less are skipped here and in case 3, so they
                    ' keep whatever _criticalPath already held.
                    If Geometry.UiDefaults.Factors(row) > 0 Then
                        _criticalPath(row) = CInt(Geometry.UiDefaults.Factors(row))
                    End If
                Next row
                SortAscendingWithIndex(RowCount, _criticalPath, order)
            Case 2
                For row = 1 To RowCount
                    If Geometry.UiDefaults.Factors(row) > 0 Then
                        _criticalPath(row) = CInt(Geometry.UiDefaults.Factors(row))
                    End If
                Next row
                SortDescendingWithIndex(RowCount, _criticalPath, order)
            Case 3
                For row = 1 To RowCount
                    If Geometry.UiDefaults.ChildCounts(row) > 0 Then
                        _criticalPath(row) = Geometry.UiDefaults.ChildCounts(row)
                    End If
                Next row
                SortDescendingWithIndex(RowCount, _criticalPath, order)
            Case 4
                For row = 1 To RowCount
                    _criticalPath(row) = CInt(Scores(row))
                Next row
                SortDescendingWithIndex(RowCount, _criticalPath, order)
            Case 5
                For row = 1 To RowCount
                    _criticalPath(row) = CInt(Geometry.UiDefaults.Factors(row) * RawValues(row))
                Next row
                SortDescendingWithIndex(RowCount, _criticalPath, order)
            Case 6
                ' Each entry is its own factor plus the factor of each direct successor.
                For row = RowCount To 1 Step -1
                    _criticalPath(row) = CInt(Geometry.UiDefaults.Factors(row))
                    For col = 1 To Geometry.UiDefaults.ChildCounts(row)
                        _criticalPath(row) = CInt(_criticalPath(row) + Geometry.UiDefaults.Factors(Geometry.UiDefaults.Ranks(row, col)))
                    Next col
                Next row
                SortDescendingWithIndex(RowCount, _criticalPath, order)
            Case 7
                ' links(a, b) = 1 marks b as a direct predecessor of a; reach(a, b) counts paths
                ' from b to a.
                ReDim links(RowCount, RowCount)
                ReDim reach(RowCount, RowCount)
                For row = 1 To RowCount
                    For col = 1 To RowCount
                        links(row, col) = 0
                        reach(row, col) = 0
                    Next col
                Next row

                For row = 1 To RowCount
                    For col = 1 To Geometry.UiDefaults.ChildCounts(row)
                        links(Geometry.UiDefaults.Ranks(row, col), row) = 1
                    Next col
                Next row

                For row = 1 To RowCount
                    reach(row, row) = 1
                Next row

                ' Only paths toward higher row numbers are counted, because reach(k, col) for col
                ' < k < row is filled before row is reached; this assumes each successor has a
                ' larger index than its predecessor.
                For row = 1 To RowCount
                    For col = 1 To row - 1
                        For k = col To row - 1
                            reach(row, col) = reach(row, col) + links(row, k) * reach(k, col)
                        Next k
                    Next col
                Next row

                ' Each row's key is how many later rows it reaches; for 1→2→3, rows 1, 2 and 3 get
                ' 2, 1 and 0.
                For col = 1 To RowCount
                    _criticalPath(col) = 0
                    For row = col + 1 To RowCount
                        If reach(row, col) > 0 Then
                            _criticalPath(col) = _criticalPath(col) + 1
                        End If
                    Next row
                Next col
                SortDescendingWithIndex(RowCount, _criticalPath, order)
        End Select

        ' order(row) is read as the row placed at sorted position row, so it receives rank row; if
        ' order ends up {3,1,2}, row 3 gets rank 1, row 1 gets rank 2 and row 2 gets rank 3.
        For row = 1 To RowCount
            _criticalPath(order(row)) = row
        Next row
    End Sub

    Private Sub OnSplitterMoved(ByVal sender As Object, ByVal e As C1.Win.C1Sizer.C1SizerEventArgs)
        Dim col As Integer
        ' The six fractions add up to the full client width: 0.15 + 0.15 + 0.2 + 0.2 + 0.15 + 0.15
        ' = 1.
        Glsys.Cols(0).Width = CInt(Glsys.ClientSize.Width * 0.15)
        Glsys.Cols(1).Width = CInt(Glsys.ClientSize.Width * 0.15)
        Glsys.Cols(2).Width = CInt(Glsys.ClientSize.Width * 0.2)
        Glsys.Cols(3).Width = CInt(Glsys.ClientSize.Width * 0.2)
        Glsys.Cols(4).Width = CInt(Glsys.ClientSize.Width * 0.15)
        Glsys.Cols(5).Width = CInt(Glsys.ClientSize.Width * 0.15)
        List2.Cols(0).Width = List2.ClientSize.Width
        ' All six Ergeb columns get one sixth of the width, copied forward from column 0.
        Ergeb.Cols(0).Width = CInt(Ergeb.ClientSize.Width / 6)
        For col = 1 To 5
            Ergeb.Cols(col).Width = Ergeb.Cols(col - 1).Width
        Next col
        bild3(0)
    End Sub

    Public Sub DatenUebergabe()
        Dim i As Integer

        For i = 1 To RowCount
            ' Columns 1 to 3 of Offsets hold each row's factor, level and raw value, in that
            ' order.
            Geometry.UiDefaults.Offsets(i, 1) = Geometry.UiDefaults.Factors(i)
            Geometry.UiDefaults.Offsets(i, 2) = Levels(i)
            Geometry.UiDefaults.Offsets(i, 3) = RawValues(i)
        Next i

        Geometry.UiDefaults.NodeCount = _activityCount

        ' This loop runs to _activityCount, not RowCount, so the two counts can differ.
        For i = 1 To _activityCount
            Geometry.UiDefaults.RatioTable(i, 1) = FillRatios(i)
        Next i
    End Sub

End Class
End Namespace
