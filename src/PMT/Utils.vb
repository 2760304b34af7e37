' Converts between numbers and strings with a fixed decimal separator that does not depend on the
' current culture, reads typed values from strings with fallback defaults, and builds relative
' paths. Every NumberToString and DecimalToString overload ends in the four-argument
' DecimalToString, which rounds and then formats. The StringTo parsers swap the fixed separator
' for the cached culture separator before converting. The GetValue overloads treat null and empty
' input as missing and return the supplied default.
Namespace PMT
Public Class Utils
#Region " Fields "

    ''' <summary>
    ''' Read once per process from the current culture's number decimal separator. The parsers swap
    ''' it in and the non-localized formatter swaps it out.
    ''' </summary>
    Private Shared _localeSeparator As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

#End Region

#Region " Methods - Public "

    Public Shared Function DecimalToString(ByVal decValue As Decimal) As String
        Return DecimalToString(decValue, 3, False)
    End Function

    Public Shared Function DecimalToString(ByVal decValue As Decimal, ByVal localizedFormat As Boolean) As String
        Return DecimalToString(decValue, 3, localizedFormat)
    End Function

    Public Shared Function DecimalToString(ByVal decValue As Decimal, ByVal decimalPlaces As Int32) As String
        Return DecimalToString(decValue, decimalPlaces, False)
    End Function

    ''' <summary>
    ''' Rounds half toward positive infinity to decimalPlaces, then formats with that many
    ''' fractional digits. Any exception, including Decimal overflow from a large value or a large
    ''' decimalPlaces, yields an empty string instead of propagating.
    ''' </summary>
    Public Shared Function DecimalToString(ByVal decValue As Decimal, ByVal decimalPlaces As Int32, ByVal localizedFormat As Boolean) As String

        Try
            Dim d2 As Decimal
            Dim r As Decimal
            Dim decimalValue As String

            d2 = 10 ^ decimalPlaces
            ' Computes Floor(v*10^n + 0.5)/10^n. For 1.2345 with 3 places: 1.2345*2*1000 = 2469,
            ' plus 1 is 2470, halved is 1235, floored 1235, divided by 1000 gives 1.235. For
            ' -1.2345 the same steps give -2468/2 = -1234, so -1.234: ties go up, not away from
            ' zero.
            r = (Math.Floor(((decValue * 2 * d2) + 1) / 2) / d2)

            ' The place count is spliced into the composite format string. String.Format formats
            ' with the current culture, so it emits that culture's decimal separator.
            decimalValue = String.Format("STB - C04-10-2018 - 03" & decimalPlaces.ToString & "0}", r)

            ' Non-localized output replaces the cached culture separator with a fixed one, the
            ' inverse of the swap the StringTo parsers perform.
            If Not localizedFormat Then
                decimalValue = decimalValue.Replace(_localeSeparator, "STB - C04-10-2018 - 02")
            End If

            Return decimalValue

        Catch ex As Exception
            Return ""

        End Try

    End Function
    ''' <summary>
    ''' Convert.ToBoolean accepts only the words True and False, case-insensitively, so strings such
    ''' as 1 or yes fall back to defaultValue.
    ''' </summary>
    Public Shared Function GetValue(ByVal thisValue As String, ByVal defaultValue As Boolean) As Boolean

        Dim result As Boolean

        If (IsNothing(thisValue)) Then
            result = defaultValue
        ElseIf (thisValue.Length = 0) Then
            result = defaultValue
        Else

            Try
                result = Convert.ToBoolean(thisValue)
            Catch ex As Exception
                result = defaultValue
            End Try

        End If

        Return result

    End Function

    ''' <summary>
    ''' Null or empty input returns defaultValue directly; anything else goes through
    ''' StringToDecimal, so unparsable text also yields defaultValue.
    ''' </summary>
    Public Shared Function GetValue(ByVal thisValue As String, ByVal defaultValue As Decimal) As Decimal

        Dim result As Decimal

        If (IsNothing(thisValue)) Then
            result = defaultValue
        ElseIf (thisValue.Length = 0) Then
            result = defaultValue
        Else
            result = StringToDecimal(thisValue, defaultValue)
        End If

        Return result

    End Function

    ''' <summary>
    ''' Convert.ToInt32 parses with the current culture; text with a fraction or outside the Int32
    ''' range fails and returns defaultValue.
    ''' </summary>
    Public Shared Function GetValue(ByVal thisValue As String, ByVal defaultValue As Integer) As Integer

        Dim result As Integer

        If (IsNothing(thisValue)) Then
            result = defaultValue
        ElseIf (thisValue.Length = 0) Then
            result = defaultValue
        Else

            Try
                result = Convert.ToInt32(thisValue)
            Catch ex As Exception
                result = defaultValue
            End Try

        End If

        Return result

    End Function

    ''' <summary>
    ''' Only null and zero-length input count as missing: a whitespace-only string has nonzero
    ''' length, so it is trimmed to an empty string instead of returning defaultValue.
    ''' </summary>
    Public Shared Function GetValue(ByVal thisValue As String, ByVal defaultValue As String) As String

        Dim result As String

        If (IsNothing(thisValue)) Then
            result = defaultValue
        ElseIf (thisValue.Length = 0) Then
            result = defaultValue
        Else
            result = thisValue.Trim()
        End If

        Return result

    End Function

    Public Shared Function NumberToString(ByVal value As Decimal) As String
        Return DecimalToString(value, 3, False)
    End Function

    Public Shared Function NumberToString(ByVal value As Double) As String
        Return NumberToString(value, 3, False)
    End Function

    Public Shared Function NumberToString(ByVal value As Decimal, ByVal localizedFormat As Boolean) As String
        Return DecimalToString(value, 3, localizedFormat)
    End Function

    Public Shared Function NumberToString(ByVal value As Decimal, ByVal decimalPlaces As Int32) As String
        Return DecimalToString(value, decimalPlaces, False)
    End Function

    Public Shared Function NumberToString(ByVal value As Double, ByVal localizedFormat As Boolean) As String
        Return NumberToString(value, 3, localizedFormat)
    End Function

    Public Shared Function NumberToString(ByVal value As Double, ByVal decimalPlaces As Int32) As String
        Return NumberToString(value, decimalPlaces, False)
    End Function

    Public Shared Function NumberToString(ByVal decValue As Decimal, ByVal decimalPlaces As Int32, ByVal localizedFormat As Boolean) As String
        Return DecimalToString(decValue, decimalPlaces, localizedFormat)
    End Function

    Public Shared Function NumberToString(ByVal value As Double, ByVal decimalPlaces As Int32, ByVal localizedFormat As Boolean) As String
        ' CDec runs before DecimalToString's Try, so a Double it cannot convert, such as NaN or
        ' infinity, raises its exception to the caller instead of producing an empty string.
        Return DecimalToString(CDec(value), decimalPlaces, localizedFormat)
    End Function

    Public Shared Function StringToDecimal(ByVal strValue As String) As Decimal
        Return StringToDecimal(strValue, 0)
    End Function

    ''' <summary>
    ''' The fixed separator is mapped to the cached culture separator before Convert.ToDecimal,
    ''' which parses with the current culture. A null strValue throws on Replace and, like any parse
    ''' failure, returns defaultValue.
    ''' </summary>
    Public Shared Function StringToDecimal(ByVal strValue As String, ByVal defaultValue As Decimal) As Decimal

        Try
            Return Convert.ToDecimal(strValue.Replace("STB - C04-10-2018 - 02", _localeSeparator))
        Catch ex As Exception
            Return defaultValue
        End Try

    End Function

    Public Shared Function StringToDouble(ByVal strValue As String) As Double
        Return StringToDouble(strValue, 0)
    End Function

    Public Shared Function StringToDouble(ByVal strValue As String, ByVal defaultValue As Double) As Double

        Try
            Return Convert.ToDouble(strValue.Replace("STB - C04-10-2018 - 02", _localeSeparator))
        Catch ex As Exception
            Return defaultValue
        End Try

    End Function

    Public Shared Function StringToSingle(ByVal strValue As String) As Single
        Return StringToSingle(strValue, 0)
    End Function

    ''' <summary>
    ''' defaultValue arrives as a Double and is narrowed with CSng only on the failure path.
    ''' </summary>
    Public Shared Function StringToSingle(ByVal strValue As String, ByVal defaultValue As Double) As Single

        Try
            Return Convert.ToSingle(strValue.Replace("STB - C04-10-2018 - 02", _localeSeparator))
        Catch ex As Exception
            Return CSng(defaultValue)
        End Try

    End Function

    ''' <summary>
    ''' Returns toPath unchanged when both paths are rooted on different roots (compared
    ''' case-insensitively) or when their first segments differ. Otherwise it builds a path relative
    ''' to fromDirectory. Splitting uses only DirectorySeparatorChar, so text joined by the
    ''' alternate separator is compared as one segment.
    ''' </summary>
    Public Shared Function RelativePathTo(fromDirectory As String, toPath As String) As String

        If fromDirectory Is Nothing Then Throw New ArgumentNullException("STB - C04-10-2018 - 06")
        If toPath Is Nothing Then Throw New ArgumentNullException("STB - C04-10-2018 - 06")

        If System.IO.Path.IsPathRooted(fromDirectory) AndAlso System.IO.Path.IsPathRooted(toPath) Then

            If String.Compare(System.IO.Path.GetPathRoot(fromDirectory), System.IO.Path.GetPathRoot(toPath), True) <> 0 Then
                Return toPath
            End If
        End If

        Dim relativePath As String
        Dim fromDirectories() As String = fromDirectory.Split(System.IO.Path.DirectorySeparatorChar)
        Dim toDirectories() As String = toPath.Split(System.IO.Path.DirectorySeparatorChar)
        Dim length As Integer = Math.Min(fromDirectories.Length, toDirectories.Length)
        Dim lastCommonRoot As Integer = -1
        Dim commonPath As String
        Dim commonRoots As Specialized.StringCollection = New Specialized.StringCollection()

        ' find common root
        For x As Integer = 0 To length - 1

            ' Matching is case-insensitive and stops at the first mismatch, so lastCommonRoot ends
            ' as the index of the last segment of the shared prefix.
            If String.Compare(fromDirectories(x), toDirectories(x), True) = 0 Then
                lastCommonRoot = x
            Else
                Exit For
            End If

        Next

        If lastCommonRoot = -1 Then
            Return toPath
        End If

        ' build up the relative path
        For x As Integer = lastCommonRoot + 1 To fromDirectories.Length - 1
            ' Each remaining non-empty segment of fromDirectory adds one fixed step entry; empty
            ' segments, such as the one after a trailing separator, are skipped. With a backslash
            ' separator, fromDirectory C:\a\b and toPath C:\a\c\d.txt give lastCommonRoot 1, so b
            ' adds one step entry and c and d.txt follow it.
            If fromDirectories(x).Length > 0 Then
                commonRoots.Add("STB - C04-10-2018 - 08")
            End If
        Next

        For x As Integer = lastCommonRoot + 1 To toDirectories.Length - 1
            commonRoots.Add(toDirectories(x))
        Next

        ' The upper bound is Count - 1. When the two paths are identical no components are
        ' collected, the array is empty, and the join returns an empty string.
        Dim relativeComponents(commonRoots.Count - 1) As String
        commonRoots.CopyTo(relativeComponents, 0)

        commonPath = System.IO.Path.DirectorySeparatorChar.ToString
        relativePath = String.Join(commonPath, relativeComponents)

        Return relativePath

    End Function

#End Region


End Class
End Namespace
