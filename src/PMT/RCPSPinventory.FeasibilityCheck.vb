' Checks whether activity vorgang fits periods tmin+1 to tmax: for each resource, Usage plus the
' activity's _precedenceMatrix entry must not exceed ActivityStarts for that resource. A header
' and one line per resource are logged to the grid from GetList2Grid.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class RCPSPinventory
        Inherits Form

        ''' <summary>
        ''' Set when a checked period reaches 50; nothing here resets it.
        ''' </summary>
        Private _horizonExceeded As Boolean

        ' DETERMINE IF STARTTIME IS FEASIBLE
        Public Function IsFeasible(ByVal vorgang As Integer, ByVal tmin As Integer, ByVal tmax As Integer) As Boolean
            Dim zeit As Integer
            Dim stop_time As Integer
            Dim fehler As String
            Dim ok As Boolean
            Dim resOk As Boolean
            Dim j As Integer
            Dim test As Object

            ok = True
            fehler = CStr(GetResourceByIndex(262712)) & vorgang.ToString & CStr(GetResourceByIndex(96566)) & tmin.ToString & CStr(GetResourceByIndex(2414)) & tmax.ToString & CStr(GetResourceByIndex(262740))
            AddGridItem(GetList2Grid(Me), fehler)
            ' fehler is not cleared per resource, so each logged line also repeats earlier
            ' resources' text.
            fehler = ""
            stop_time = _resourceCount
            For zeit = 1 To stop_time
                resOk = True

                ' For tmin=3, tmax=5, periods 4 and 5 are checked; if tmax <= tmin nothing is
                ' checked and the result stays True.
                For j = tmin + 1 To tmax
                    ' Returns False before logging any remaining resources.
                    If j >= 50 Then
                        _horizonExceeded = True
                        IsFeasible = False
                        Exit Function
                    End If

                    test = Usage(zeit, j) + _precedenceMatrix(vorgang, zeit)
                    fehler = fehler & CStr(GetResourceByIndex(2248)) & test.ToString

                    ' Exit For leaves only the period loop; ok keeps the overall result, while
                    ' resOk is set again for each resource.
                    If Usage(zeit, j) + _precedenceMatrix(vorgang, zeit) > ActivityStarts(zeit) Then
                        ok = False
                        resOk = False
                        Exit For
                    End If
                Next

                If Not resOk Then
                    fehler = fehler & CStr(GetResourceByIndex(262790))
                Else
                    fehler = fehler & CStr(GetResourceByIndex(262768))
                End If
                AddGridItem(GetList2Grid(Me), fehler)
            Next
            IsFeasible = ok
        End Function

    End Class
End Namespace
