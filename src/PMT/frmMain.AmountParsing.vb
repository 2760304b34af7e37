' Turns free-form amount text into a Decimal for the form. It first makes the text's separators
' match the current culture, then keeps only digits and separators and parses the result. A
' trailing localized marker divides the result by 100.
Option Strict Off
Option Explicit On

Imports System.Threading

Namespace PMT
Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' Returns -1 when nothing parsable remains. Because minus signs are stripped, a successful
    ''' parse is never negative.
    ''' </summary>
    Private Function ParseAmount(ByVal AmountText As String) As Decimal
        '--Digits and separators taken from the text
        Dim AmountNum As String

        '--
        Dim iIndex As Integer
        ' This is the last character index. For empty text it is -1, so the loop is skipped.
        Dim iValueLen As Integer

10:     If Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = GetLocalizedValue(7844) Then

20:         AmountText = Replace(AmountText, GetLocalizedValue(5734), GetLocalizedValue(7844))

30:     End If

40:     If Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = GetLocalizedValue(5734) Then

50:         AmountText = Replace(AmountText, GetLocalizedValue(7844), GetLocalizedValue(5734))

60:     End If

70:     AmountNum = ""

80:     iValueLen = AmountText.Length - 1

90:     For iIndex = 0 To iValueLen

100:        If IsNumeric(AmountText.Chars(iIndex)) Or (CStr(AmountText.Chars(iIndex)) = GetLocalizedValue(5734)) Or (CStr(AmountText.Chars(iIndex)) = GetLocalizedValue(7844)) Then

110:            AmountNum = AmountNum & CStr(AmountText.Chars(iIndex))

120:        End If
130:    Next

        ' CDec parses using the current culture, which the earlier separator swap relies on. An
        ' empty or malformed digit string lands in the Catch.
        Try

140:        Dim AmountValue As Decimal = CDec(AmountNum)

150:        If CStr(Trim(AmountText).Chars(Trim(AmountText).Length - 1)) = GetLocalizedValue(91216) Then

160:            AmountValue = AmountValue / 100

170:        End If

180:        Return AmountValue

        Catch ex As Exception

190:        Return -1

        End Try
    End Function

End Class
End Namespace
