' Computes earliest and latest finish times for the numbered rows and writes them into the Ergeb
' grid, with earliest finishes in column 1 and latest finishes in column 2. The forward pass goes
' up through the rows. Each row's start is the largest predecessor finish plus the link value in
' _gridValues, and its finish is that start plus its Factors entry. The backward pass goes down
' through the rows. Each latest finish is the smallest successor latest start minus the link
' value, and the user is asked for the finish of rows with no successors. Each pass reads results
' from rows it has already visited, so predecessors must have lower row numbers than their
' successors.
#Region "Imports"
Imports Geometry
Imports Localization
#End Region

Namespace PMT
Partial Public Class GanttForm
    Inherits System.Windows.Forms.Form

#Region "Declarations"
#End Region


    Public Sub SEZBestimmen()
        Dim a, b, e As Integer
        Dim g As String
        Dim i, j, k
        i = 0
        Ergeb.Cols.Count = 3
        Ergeb.Rows.Count = RowCount + 1
        j = 1
        k = 2
        ' Row 0 holds the header texts, so grid rows 1 to RowCount line up with the row numbers
        ' used below.
        Ergeb(0, 0) = GetResourceObject(189834)
        CallByName(Ergeb, CStr(GetResourceObject(44844)), CallType.Set, 0, j, GetResourceObject(189856))
        CallByName(Ergeb, CStr(GetResourceObject(44844)), CallType.Set, 0, k, GetResourceObject(189872))
        'Vorwärtsrechnung
        Do
            i = i + 1
            If UiDefaults.Durations(CInt(i)) = 0 Then
                _deviations(CInt(i)) = 0
                _values(CInt(i)) = _deviations(CInt(i)) + UiDefaults.Factors(CInt(i))
            End If
            For e = 1 To UiDefaults.Durations(CInt(i))
                b = UiDefaults.PredecessorTable(CInt(i), e)
                ' Keeps the maximum. For example, a predecessor finishing at 5 with link value 2
                ' pushes the start to 7, and a Factors entry of 3 then gives a finish of 10.
                If _values(b) + _gridValues(b, CInt(i)) > _deviations(CInt(i)) Then
                    _deviations(CInt(i)) = _values(b) + _gridValues(b, CInt(i))
                End If
            Next e
            _values(CInt(i)) = _deviations(CInt(i)) + UiDefaults.Factors(CInt(i))
            _earliestFinishes(CInt(i)) = _values(CInt(i))
            CallByName(Ergeb, CStr(GetResourceObject(44844)), CallType.Set, i, j, Format(_values(CInt(i)), ""))
        Loop Until i = RowCount
        'Rückwärtsrechnung
        i = RowCount + 1
        Do Until i = 1
            i = i - 1
            If UiDefaults.ChildCounts(CInt(i)) = 0 Then
                _rowHeight = -1
                _selectedIndex = 0
                For a = 1 To RowCount
                    _selectedIndex = CInt(_selectedIndex + UiDefaults.Factors(a))
                Next a
                ' The default offered is the sum of all Factors entries. A blank or non-numeric
                ' answer, or one below this row's earliest finish, falls back to that sum.
                g = InputBox(SharedState.PromptText, Me.Text, _selectedIndex)
                If g = "" OrElse Not IsNumeric(g) Then
                    Weights(CInt(i)) = _selectedIndex
                ElseIf IsNumeric(g) Then
                    If CSng(g) >= _values(CInt(i)) Then
                        Weights(CInt(i)) = CSng(g)
                    Else
                        Weights(CInt(i)) = _selectedIndex
                    End If
                End If
                _latestFinishes(CInt(i)) = Weights(CInt(i))
                CallByName(Ergeb, CStr(GetResourceObject(44844)), CallType.Set, i, k, Format(Weights(CInt(i)), ""))
                _selectedIndex = CInt(Weights(CInt(i)))
            End If
            If UiDefaults.ChildCounts(CInt(i)) > 0 Then
                ' This placeholder is large enough that the first successor below replaces it when
                ' the minimum is taken.
                Weights(CInt(i)) = 9999999
            End If
            For e = 1 To UiDefaults.ChildCounts(CInt(i))
                b = UiDefaults.Ranks(CInt(i), e)
                If SumValues(b) - _gridValues(CInt(i), b) < Weights(CInt(i)) Then
                    Weights(CInt(i)) = SumValues(b) - _gridValues(CInt(i), b)
                    _latestFinishes(CInt(i)) = Weights(CInt(i))
                End If
                CallByName(Ergeb, CStr(GetResourceObject(44844)), CallType.Set, i, k, Format(Weights(CInt(i)), ""))
            Next e
            ' Stores the latest start, which is read by predecessors that this loop visits later.
            SumValues(CInt(i)) = Weights(CInt(i)) - UiDefaults.Factors(CInt(i))
            If SumValues(CInt(i)) < 0 Then
                _rowHeight = 0
            End If
        Loop
    End Sub
End Class
End Namespace
