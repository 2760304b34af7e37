Imports System.Math

Namespace PMT
    Partial Public Class sqPoisson
        Inherits Form

        ''' <summary>
        ''' Gibt für einen angegebenen Mittelwert (mu) und als Integer übergebenen
        ''' Wert die Wahrscheinlichkeit zurück, dass der eingegebene Merkmalswert eintritt.
        ''' Zur Berechnung wird der Mittelwert sowie die Fakultät des eingegebenen Wertes ermittelt.
        ''' </summary>
        Public Function Poisson(ByVal mu As Single, ByVal x As Long) As Double

            'Fakultät ermitteln:
            Dim fakt As Double
            ' CInt throws an OverflowException when x exceeds the Integer range.
            fakt = Factorial(CInt(x))

            'Wahrscheinlichkeit berechnen und zurückgeben:
            Dim ergebnis As Double = mu ^ x / fakt * Math.Exp(-(mu))
            Return ergebnis

        End Function

        '********************************************************
        '
        '  Calculates the root in segment (a,b)
        '  by Bisection
        '
        '********************************************************
        Private Function FindRoot(ByVal a As Single, ByVal b As Single) As Single

            Dim nullstelle As Single
            Dim iTE As Integer
            Dim maxSchritte As Integer
            Dim genauigkeit As Single
            Dim fa As Single
            Dim fb As Single
            Dim fMitte As Single
            Dim xMitte As Single
            Dim dx As Single
            Dim rtb As Single

            maxSchritte = 80
            genauigkeit = 1.0

            'Beim Aufruf Punkte zur Berechnung holen:
            fb = funcd(b)
            fa = funcd(a)

            ' A product of zero or more means equal signs or a zero at one end, so no sign change
            ' is enclosed yet.
            If fa * fb >= 0.0 Then

                'Intervall erweitern, bis die Nullstelle eingeschlossen ist:
                ExpandBracket(a, b)

                ' If widening found no sign change, state 1 is set and the unassigned result, 0,
                ' is returned.
                If Not _bracketLocked Then
                    _convergenceState = 1
                    Return nullstelle
                End If

                'Funktionswerte an den neuen Intervallgrenzen holen:
                fb = funcd(b)
                fa = funcd(a)

            End If

            'Suche so ausrichten, dass f(rtb) < 0:
            If fa < 0.0 Then
                rtb = a
                dx = b - a
            Else
                rtb = b
                dx = a - b
            End If

            For iTE = 1 To maxSchritte
                ' From dx = 10 the steps are 5, 2.5, 1.25, 0.625, stopping on the fourth.
                dx = CSng(dx * 0.5)
                xMitte = rtb + dx
                fMitte = funcd(xMitte)

                ' rtb always stays on the side where f is zero or negative.
                If fMitte <= 0.0 Then
                    rtb = xMitte
                End If

                'Neue Nullstelle gefunden:
                If Abs(dx) < genauigkeit Or fMitte = 0.0 Then
                    nullstelle = rtb
                    Exit For
                End If
            Next

            Return nullstelle

        End Function

        ''' <summary>
        ''' Erweitert das Intervall (a,b) schrittweise, bis es eine Nullstelle einschließt.
        ''' </summary>
        Private Sub ExpandBracket(ByRef a As Single, ByRef b As Single)

            Dim iTE As Integer
            Dim fa As Single
            Dim fb As Single

            fa = funcd(a)
            fb = funcd(b)

            ' Stays True only when a sign change is found within 50 steps.
            _bracketLocked = True

            For iTE = 1 To 50
                If fa * fb < 0.0 Then
                    Exit Sub
                End If

                ' Widen past the end whose value is closer to zero; for a = 0, b = 10 this gives a
                ' = 0 + 1.6 * (0 - 10) = -16.
                If Abs(fa) < Abs(fb) Then
                    a = CSng(a + 1.6 * (a - b))
                    fa = funcd(a)
                Else
                    b = CSng(b + 1.6 * (b - a))
                    fb = funcd(b)
                End If
            Next

            _bracketLocked = False

        End Sub

        Public Function funcd(ByVal x0 As Single) As Single
            'Diese Funktion liefert den Funktionswert des aktuell untersuchten Punktes
            'abzüglich eines konstanten Subtrahenden.

            Try
                Dim fxDummy As Single
                fxDummy = CSng(Me.EFehl(CInt(x0))) ' Minuend
                Dim FA2 As Integer = 0

                ' On 99999 or an exception funcd sets state 1 and returns 0, and the caller then
                ' reports that no solution was found.
                If fxDummy <> 99999 Then

                    funcd = fxDummy - _gain   'Subtrahend, konstant

                Else
                    _convergenceState = 1
                    Exit Function

                End If

            Catch
                _convergenceState = 1
            End Try

        End Function

        ''' <summary>
        ''' Belegung der Schaltfläche 'Hilfe' mit entsprechenden Funktionen
        ''' </summary>
        Public Sub HilfeAufrufen()

            'HilfeAufrufen
            Dim hilfePfad As String = CStr(Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(27300))
            Help.ShowHelp(Me, hilfePfad)

        End Sub

        Private Sub OnHelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles MyBase.HelpRequested

            If Helpers.FlexGridHelpers.IsReady Then
                Dim hilfePfad As String
                hilfePfad = CStr(Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(27300))
                Help.ShowHelp(Me, hilfePfad)
            Else
                Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, CreateMenuEntry(279442))
            End If

        End Sub

    End Class
End Namespace
