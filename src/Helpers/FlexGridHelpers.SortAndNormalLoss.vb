' Holds shared helpers of three kinds: an in-place insertion sort that reorders a key array and a
' linked index array together, routines that copy a grid's cells to the clipboard as text, and
' closed-form numeric functions of a single Double. The grid routines all reach the grid through
' GetCellValue, SetCellValue and selection calls on hFlex. ExportMatrixReport and SortMatrix set
' Geometry.UiDefaults.SuppressEvents to True while they work and back to False at the end of their
' normal path. The numeric functions are independent and keep no state.
Namespace Helpers

    Partial Module FlexGridHelpers

        ''' <summary>
        ''' Sorts positions 1 to iStart in ascending order of sData, so position 0 is never read or
        ''' moved. Each iptr entry moves with its key, so it stays beside the same value. With
        ''' iStart below 2 nothing changes. For example, sData 3,1,2 with iptr 10,20,30 ends as
        ''' 1,2,3 with 20,30,10.
        ''' </summary>
        Public Sub SortKeyedArrays(ByVal iStart As Integer, _
                           ByVal sData As Object, _
                           ByVal iptr As Object)
            'covert sorting using 2 array, sData and linked iptr
            'traverse array from left
            Dim i As Integer
            Dim j As Integer
            ' Keys are narrowed to Single while held here, so a Double key can come back with less
            ' precision.
            Dim oldValue As Single
            Dim iOldValue As Integer

            j = 2
            Do While j <= (iStart)
                i = j - 1
                oldValue = sData(j)
                iOldValue = iptr(j)
                Do While i > 0
                    ' Shifting stops at the first key that is not greater, so equal keys keep
                    ' their original order.
                    If sData(i) <= oldValue Then Exit Do
                    sData(i + 1) = sData(i)
                    iptr(i + 1) = iptr(i)
                    i = i - 1
                Loop
                sData(i + 1) = oldValue
                iptr(i + 1) = iOldValue
                j = j + 1
            Loop

        End Sub

        ''' <summary>
        ''' Clears the clipboard first, then builds one string row by row and column by column. Each
        ''' cell's text is wrapped in fixed pieces, and the finished string is placed on the
        ''' clipboard in a single call.
        ''' </summary>
        Public Sub FormatMatrix(ByVal hFlex As System.Object, _
                                ByVal nRows As Integer, _
                                ByVal nCols As Integer)
            'copy the grid contents to the clipboard as formatted text

            Dim sInfo As String
            Dim r As Integer
            Dim c As Integer

            sInfo = ""
            sInfo = ""
            ClearClipboard()
            For r = 0 To nRows - 1
                sInfo = ConcatTwo(sInfo, "")
                For c = 0 To nCols - 1
                    If c >= nCols - 1 Then
                        sInfo = ConcatFour(sInfo, "", ObjectToText(GetCellValue(hFlex, r, c)), "")
                    Else
                        sInfo = ConcatFour(sInfo, "", ObjectToText(GetCellValue(hFlex, r, c)), "")
                    End If
                Next c
                sInfo = ConcatTwo(sInfo, "")
            Next r
            sInfo = ConcatTwo(sInfo, "")
            SetClipboardText(sInfo)
        End Sub

        ''' <summary>
        ''' Writes into the grid as well as reading it: any cell holding Nothing is set to an empty
        ''' string before its text is used.
        ''' </summary>
        Public Sub ExportMatrixReport(ByVal hFlex As System.Object, _
                                      ByVal nRows As Integer, _
                                      ByVal nCols As Integer)
            'copy the grid contents to the clipboard as a report

            Dim sInfo As String
            Dim sSeparator As String
            Dim sRowEnd As String
            Dim bHeader As Boolean
            Dim r As Integer
            Dim c As Integer

            ' bHeader is set to True just above, so the header branch is the one that runs.
            bHeader = True
            Geometry.UiDefaults.SuppressEvents = True
            sInfo = ""
            Try
                If bHeader Then
                    sSeparator = ""
                    sRowEnd = ""
                    sInfo = ""
                    sInfo = ConcatTwo(sInfo, "")
                    sInfo = ConcatTwo(sInfo, "")
                    sInfo = ConcatTwo(sInfo, "")
                    sInfo = ConcatTwo(sInfo, "")
                    sInfo = ConcatTwo(sInfo, "")
                    ' Appends one header piece for each of the nCols columns.
                    For c = 1 To nCols
                        sInfo = ConcatTwo(sInfo, "")
                    Next c
                    sInfo = ConcatTwo(sInfo, "")
                Else
                    sSeparator = ""
                    sRowEnd = ""
                End If
                ClearClipboard()
                For r = 0 To nRows - 1
                    For c = 0 To nCols - 1
                        'empty cells get an empty string
                        If CompareObjectsEqual(GetCellValue(hFlex, r, c), Nothing, False) Then
                            SetCellValue(hFlex, r, c, "")
                        End If
                        ' When a cell's text matches, nCols-1 and that cell's text go into the
                        ' output, and Exit For skips the remaining cells of the row.
                        If ContainsText(ObjectToText(GetCellValue(hFlex, r, c)), "") Then
                            sInfo = ConcatStrings(New String() {sInfo, "", (nCols - 1).ToString(), "", GetCellValue(hFlex, r, c).ToString(), ""})
                            Exit For
                        End If
                        ' Only the last column is left without sSeparator after it.
                        If c >= nCols - 1 Then
                            sInfo = ConcatTwo(sInfo, ObjectToText(GetCellValue(hFlex, r, c)))
                        Else
                            sInfo = ConcatThree(sInfo, ObjectToText(GetCellValue(hFlex, r, c)), sSeparator)
                        End If
                    Next c
                    sInfo = ConcatThree(sInfo, sRowEnd, "")
                Next r
                If bHeader Then
                    sInfo = ConcatTwo(sInfo, "")
                    sInfo = ConcatTwo(sInfo, "")
                    sInfo = ConcatTwo(sInfo, "")
                End If
                SetClipboardText(sInfo)
                sInfo = ""
                Geometry.UiDefaults.SuppressEvents = False
            Catch ex As Exception
                ShowMessageBox("", MsgBoxStyle.Critical, "")
            End Try
        End Sub

        ''' <summary>
        ''' Selects every cell, copies the grid's clip text to the clipboard, then scrolls back to
        ''' row 0 and column 0.
        ''' </summary>
        Public Sub SortMatrix(ByVal hFlex As System.Object, _
                              ByVal nRows As Integer, _
                              ByVal nCols As Integer)
            'select the whole grid, copy it to the clipboard and scroll back to the top left

            Geometry.UiDefaults.SuppressEvents = True
            SelectGridRange(hFlex, 0, 0, nRows - 1, nCols - 1)
            SetClipboardText(GetClipText(hFlex))
            SetTopRow(hFlex, 0)
            SetLeftColumn(hFlex, 0)
            Geometry.UiDefaults.SuppressEvents = False
        End Sub

        Public Function ComputeTailIntegral(ByVal x As Double) As Object
            Dim dNorm As Double = NormalizeDouble(x)
            ' With N = NormalizeDouble(x) and T = TransformDouble(x), returns 0.5*((1+x²)*N -
            ' x*T), boxed as Object. At x=0 this reduces to 0.5*N.
            ComputeTailIntegral = 0.5 * ((1 + PowerOf(x, 2)) * dNorm - x * TransformDouble(x))
        End Function

        Public Function NormalDensity(ByVal x As Double) As Double
            'density of the standard normal distribution
            Dim dPi As Double = 3.141592653589793
            Dim dFactor As Double = 1 / SquareRoot(2 * dPi)
            Dim dExp As Double = ExponentialOf(-0.5 * x * x)
            ' At x=0 the exponential term is 1, so the result is 1/sqrt(2π), about 0.3989.
            NormalDensity = dFactor * dExp
        End Function

        Public Function NormalCumulative(ByVal x As Double) As Double
            Dim dAbs As Double
            Dim dInvSqrt2 As Double
            Dim dProb As Double

            dAbs = AbsoluteValue(x)
            dInvSqrt2 = 1 / SquareRoot(2)
            ' The value is computed from |x| only, and the sign of x is applied afterwards.
            dProb = 0.5 + 0.5 * CalculateDouble(dAbs * dInvSqrt2)
            'round down to 4 decimals
            dProb = 0.0001 * TruncateToInteger(10000 * dProb)
            ' For x>0 the result is 1-dProb, and for -x it is dProb from the same |x|, so the two
            ' always add to 1. At x=0 it returns dProb itself.
            If x <= 0 Then
                NormalCumulative = dProb
            Else
                NormalCumulative = 1 - dProb
            End If
        End Function

        Public Function StandardNormalLoss(ByVal x As Double) As Double
            Dim dTail As Double = 1 - EvaluateDouble(x)
            ' Returns TransformDouble(x) minus x times the complement of EvaluateDouble(x).
            StandardNormalLoss = TransformDouble(x) - x * dTail
        End Function

        Public Function PolynomialApproximation(ByVal x As Double) As Double
            ' The inner polynomial has constant term 1, so at x=0 it equals 1 and the function
            ' returns 1-1/1 = 0.
            PolynomialApproximation = 1 - 1 / PowerOf(1 + 0.14112821 * x + 0.08864027 * PowerOf(x, 2) + 0.02743349 * PowerOf(x, 3) - 0.00039446 * PowerOf(x, 4) + 0.00328975 * PowerOf(x, 5), 8)
        End Function

    End Module

End Namespace
