' Gathers numeric and grid helpers: a closed-form computation that returns three results through
' ByRef parameters, text swapping and number parsing for untyped values, clearing a block of a
' C1FlexGrid, message-box error reporters, and three insertion sorts over parallel arrays. The
' members keep no module state. Several of them depend on Geometry.UiDefaults.DefaultValue, which
' sets the direction of the text swap in GetDisplayText and the choice of format in the
' single-value formatters. The sorts move keys and items together, so each item stays paired with
' its key.
Namespace Helpers
    Partial Module FlexGridHelpers
        ''' <summary>
        ''' Works from r² throughout. Example with ratio 0.5, weight 1, offset 0, divisor 2:
        ''' r²=0.25, coefficient 0.75, mean 0.25/1.25=0.2, so lowValue=0.75*0.2+0.25=0.4; then
        ''' coefficient 0.5/1.25=0.4, mean 0.25/1=0.25, so highValue=0.4*0.25+0.5=0.6 and
        ''' scaledValue=0.3. A ratio of 1 or a divisor of 0 divides by zero, which in Double
        ''' arithmetic gives infinity or NaN rather than an exception.
        ''' </summary>
        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)> Public Sub SolveRecurrence(ByVal ratio As Double, ByVal weight As Double, ByVal offset As Double, ByRef lowValue As Double, ByRef scaledValue As Double, ByRef highValue As Double, ByVal divisor As Double)
            Dim coefficient, mean, shift, ratioSquared, scaledRatio As Double
            ratioSquared = ratio * ratio
            coefficient = 1 - ratioSquared
            mean = (offset + ratioSquared * weight) / (1 + ratioSquared * weight)
            shift = ratioSquared * weight
            lowValue = coefficient * mean + shift
            ' The coefficient and mean variables are reused here with new formulas, so lowValue
            ' has to be computed before they are overwritten.
            coefficient = ratioSquared * (1 + weight) / (1 + ratioSquared * weight)
            mean = (offset + ratioSquared * weight) / (2 * (1 - ratio))
            shift = ratio
            highValue = coefficient * mean + shift
            ' Dividing both the ratio and the mean by divisor makes scaledValue equal to highValue
            ' / divisor; in the example, 0.6 / 2 = 0.3.
            scaledRatio = ratio / divisor
            mean = mean / divisor
            scaledValue = coefficient * mean + scaledRatio
        End Sub

        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)> Public Function GetTextProperty(ByVal value As Object) As String
            ' Replaces one decoded string with another in one fixed direction, whatever the
            ' current default value is.
            Return CStr(ReplaceText(value, DecodeString(5734), DecodeString(7844)))
        End Function

        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)> Public Function GetDisplayText(ByVal value As Object) As String
            Dim result As String
            ' When DefaultValue differs from the first string, the swap runs the same way as
            ' GetTextProperty; otherwise it runs in reverse.
            If CompareStrings(Geometry.UiDefaults.DefaultValue, DecodeString(5734), False) <> 0 Then
                result = CStr(ReplaceText(value, DecodeString(5734), DecodeString(7844)))
            Else
                result = CStr(ReplaceText(value, DecodeString(7844), DecodeString(5734)))
            End If
            Return result
        End Function

        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)> Public Function ParseSingleValue(ByVal value As Object) As Single
            Dim result As Single
            ' A specific decoded marker and the empty string both give 0 directly, so those inputs
            ' never reach ParseSingle.
            If CompareStrings(value, DecodeString(33012), False) = 0 Then
                result = 0
            ElseIf CompareStrings(value, "", False) = 0 Then
                result = 0
            Else
                result = ParseSingle(value)
            End If
            Return result
        End Function

        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)> Public Function ParseDoubleValue(ByVal value As Object) As Double
            Dim result As Double
            If GetVariantType(value) = VariantType.String Then
                ' Kiểm tra String trước là vì để kiểm tra mà chuyển sang số
                result = ToFloatValue(value)
            Else
                ' Các trường hợp khác là convert sang số hết
                result = ParseDouble(value)
            End If
            Return result
        End Function

        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)> Public Sub ResetGridCells(ByVal grid As Object, ByVal row As Integer, ByVal col As Integer)
            ' The update bracket wraps the clear, and the empty Catch lets EndGridUpdate run even
            ' if building the range fails.
            BeginGridUpdate(grid)
            Try
                ' The range runs from (row, col) to the last row and last column. For example, on
                ' a 10-row, 5-column grid, row 2 and col 1 cover rows 2 to 9 and columns 1 to 4.
                Dim range As C1.Win.C1FlexGrid.CellRange = GetGridCellRange(grid, row, col, GetRowCount(GetGridRows(grid)) - 1, GetColumnCount(GetGridCols(grid)) - 1)
                ' Both cell data and cell styles are cleared, so cells lose their formatting as
                ' well as their values.
                range.Data = Nothing
                range.Style = Nothing
            Catch ex As Exception
            End Try
            EndGridUpdate(grid)
        End Sub

        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)> Public Sub RefreshComObject(ByVal grid As Object)
            ' First sets one late-bound property to 0, then sets a second one to the length of a
            ' third property's current value; the two assignments run in this order.
            SetLateProperty(grid, Nothing, DecodeString(245856), New Object() {0}, Nothing, Nothing)
            SetLateProperty(grid, Nothing, DecodeString(245888), New Object() {GetLength(CopyObjectValue(GetLateProperty(grid, Nothing, DecodeString(2510), New Object() {}, Nothing, Nothing, Nothing)))}, Nothing, Nothing)
        End Sub

        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)> Public Sub ShowRowError(ByVal control As Object, ByVal value As Integer, ByVal fieldName As Object)
            ' The message starts with the current caption. The value is then written back into the
            ' control and focus returns to it, so the user edits the rejected entry in place.
            ShowMessageBox(ConcatThree(Localization.SharedState.CurrentCaption, DecodeString(19244), FormatValue(value, DecodeString(2254))), MsgBoxStyle.Exclamation, DecodeString(26306))
            SetControlText(control, ToStringValue(value))
            FocusControl(control)
        End Sub

        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)> Public Sub ShowIndexError(ByVal control As Object, ByVal value As Integer, ByVal fieldName As Object)
            ' Same pattern as ShowRowError, but the message is built around fieldName instead of
            ' the caption.
            ShowMessageBox(ConcatFour(DecodeString(245922), fieldName, DecodeString(19244), FormatValue(value, DecodeString(2254))), MsgBoxStyle.Exclamation, DecodeString(26306))
            SetControlText(control, ToStringValue(value))
            FocusControl(control)
        End Sub

        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)> Public Sub ShowCriticalError(ByVal control As Object)
            ShowMessageBox(DecodeString(61222), MsgBoxStyle.Critical, Nothing)
            FocusControl(control)
        End Sub

        'Case dành cho single
        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)> Public Function FormatSingleValue(ByVal value As Single) As String
            ' Formats with one pattern and falls back to another depending on where DefaultValue
            ' appears in the result.
            Dim result As String
            Dim text As Object
            text = FormatValue(value, DecodeString(60084))
            ' A Nothing result becomes "" so that the length calculation below has a string to
            ' measure.
            If text Is Nothing Then
                text = ""
            End If
            ' The first format is kept when the text length minus the search result is positive.
            ' For example, length 5 and result 2 gives 3, so it is kept; a result equal to the
            ' length gives 0, so the fallback format is used.
            If GetStringLength(text) - FindSubstring(FormatValue(value, DecodeString(60084)), Geometry.UiDefaults.DefaultValue, CompareMethod.Binary) > 0 Then
                result = CStr(FormatValue(value, DecodeString(60084)))
            Else
                result = CStr(FormatValue(value, DecodeString(2254)))
            End If
            Return result
        End Function

        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)> Public Function FormatSingleRange(ByVal value As Single) As String
            Dim result As String
            Dim text As Object
            text = FormatValue(value, DecodeString(2440))
            If text Is Nothing Then
                text = ""
            End If
            ' Same decision as in FormatSingleValue, with a different primary pattern.
            If GetStringLength(text) - FindSubstring(FormatValue(value, DecodeString(2440)), Geometry.UiDefaults.DefaultValue, CompareMethod.Binary) > 0 Then
                result = CStr(FormatValue(value, DecodeString(2440)))
            Else
                result = CStr(FormatValue(value, DecodeString(2254)))
            End If
            Return result
        End Function

        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)> Public Function FormatFloatText(ByVal value As Single) As String
            Dim result As String
            ' Zero returns a decoded constant directly. Other values go through text and back to
            ' Single before being formatted, so the formatter sees the parsed value.
            If value <> 0 Then
                result = CStr(FormatValue(ParseSingle(ToSafeString(SingleToText(value))), DecodeString(2440)))
            Else
                result = CStr(DecodeString(33012))
            End If
            Return result
        End Function

        'Case dành cho single
        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)> Public Sub ShowSingleValueError(ByVal control As Object, ByVal value As Single)
            ' The single-value reporters below use Critical style and only restore focus; unlike
            ' ShowRowError, they leave the control's text unchanged.
            ShowMessageBox(ConcatThree(DecodeString(245958), FormatValue(value, DecodeString(6572)), DecodeString(246010)), MsgBoxStyle.Critical, DecodeString(26306))
            FocusControl(control)
        End Sub

        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)> Public Sub ShowFloatRangeError(ByVal control As Object, ByVal value As Single)
            ShowMessageBox(ConcatThree(DecodeString(246026), FormatValue(value, DecodeString(6572)), DecodeString(246010)), MsgBoxStyle.Critical, DecodeString(26306))
            FocusControl(control)
        End Sub

        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)> Public Sub ShowFloatCellError(ByVal control As Object, ByVal value As Single)
            ShowMessageBox(ConcatTwo(DecodeString(246076), FormatValue(value, DecodeString(31726))), MsgBoxStyle.Critical, DecodeString(26306))
            FocusControl(control)
        End Sub

        'Case dành cho giá trị theo số
        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)> Public Sub ShowIntCellError(ByVal control As Object, ByVal value As Integer)
            ' The integer variant shares its message prefix with ShowFloatCellError but formats
            ' with the integer pattern.
            ShowMessageBox(ConcatTwo(DecodeString(246076), FormatValue(value, DecodeString(2254))), MsgBoxStyle.Critical, DecodeString(26306))
            FocusControl(control)
        End Sub

        'Case dành cho double
        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)> Public Sub ShowDoubleCellError(ByVal control As Object, ByVal value As Double)
            ShowMessageBox(ConcatTwo(DecodeString(246118), FormatValue(value, DecodeString(31726))), MsgBoxStyle.Critical, DecodeString(26306))
            FocusControl(control)
        End Sub

        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)> Public Sub ShowCellPositionError(ByVal control As Object, ByVal row As Integer, ByVal col As Integer)
            ' Nested concatenation places the row and column between three decoded fragments.
            ShowMessageBox(ConcatThree(ConcatThree(DecodeString(246160), ToStringValue(row), DecodeString(90058)), IntToText(col), DecodeString(246194)), MsgBoxStyle.Critical, DecodeString(26306))
            FocusControl(control)
        End Sub

        ''' <summary>
        ''' The body is empty, so calls have no effect.
        ''' </summary>
        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)> Public Sub DoNothing(ByVal target As Object)
        End Sub

        ''' <summary>
        ''' Stable ascending insertion sort over indices 1 to count; index 0 is never read or
        ''' written, and a count below 2 leaves both arrays as they are.
        ''' </summary>
        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)> Public Sub SortIntRowsByFloatKey(ByVal count As Integer, ByVal keys As Object, ByVal items As Object)
            Dim pos, idx As Integer
            Dim key As Single
            Dim item, last As Integer
            last = count
            For idx = 2 To last
                key = DirectCast(keys, Integer())(idx)
                item = DirectCast(items, Integer())(idx)
                ' Example with keys {_,3,1,2} and items {_,a,b,c}: key 1 shifts 3 right and lands
                ' at 1; key 2 shifts 3 and stops at 1, giving keys {1,2,3} and items {b,c,a}.
                For pos = idx - 1 To 1 Step -1
                    If DirectCast(keys, Integer())(pos) <= key Then Exit For
                    DirectCast(keys, Integer())(pos + 1) = DirectCast(keys, Integer())(pos)
                    DirectCast(items, Integer())(pos + 1) = DirectCast(items, Integer())(pos)
                Next
                ' The key was read into a Single, so it is rounded back to Integer. When the inner
                ' loop runs to completion, pos ends at 0, so pos + 1 places the key at index 1.
                DirectCast(keys, Integer())(pos + 1) = CInt(RoundValue(key))
                DirectCast(items, Integer())(pos + 1) = item
            Next
        End Sub

        ''' <summary>
        ''' Mirror of SortIntRowsByFloatKey, sorting in descending order. The &gt;= test stops at
        ''' equal keys, so ties keep their original order.
        ''' </summary>
        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)> Public Sub SortIntRowsDescending(ByVal count As Integer, ByVal keys As Object, ByVal items As Object)
            Dim pos, idx As Integer
            Dim key As Single
            Dim item, last As Integer
            last = count
            For idx = 2 To last
                key = DirectCast(keys, Integer())(idx)
                item = DirectCast(items, Integer())(idx)
                For pos = idx - 1 To 1 Step -1
                    If DirectCast(keys, Integer())(pos) >= key Then Exit For
                    DirectCast(keys, Integer())(pos + 1) = DirectCast(keys, Integer())(pos)
                    DirectCast(items, Integer())(pos + 1) = DirectCast(items, Integer())(pos)
                Next
                DirectCast(keys, Integer())(pos + 1) = CInt(RoundValue(key))
                DirectCast(items, Integer())(pos + 1) = item
            Next
        End Sub

        'Sử dụng cho Single
        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)> Public Sub SortFloatRowsByIntKey(ByVal count As Integer, ByVal keys As Object, ByVal items As Object)
            ' Sorts Single keys in descending order with Integer items. The keys are stored back
            ' as Single, so no rounding is needed.
            Dim pos, idx As Integer
            Dim key As Single
            Dim item, last As Integer
            last = count
            For idx = 2 To last
                key = DirectCast(keys, Single())(idx)
                item = DirectCast(items, Integer())(idx)
                For pos = idx - 1 To 1 Step -1
                    If DirectCast(keys, Single())(pos) >= key Then Exit For
                    DirectCast(keys, Single())(pos + 1) = DirectCast(keys, Single())(pos)
                    DirectCast(items, Integer())(pos + 1) = DirectCast(items, Integer())(pos)
                Next
                DirectCast(keys, Single())(pos + 1) = key
                DirectCast(items, Integer())(pos + 1) = item
            Next
        End Sub
    End Module
End Namespace
