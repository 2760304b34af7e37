' Supplies random variate generators and two grid helpers for a module whose other members live
' elsewhere. The discrete, normal and gamma draws take their uniform numbers from the VB Rnd
' function. Unif instead advances the module-level seed IX, so its sequence depends on whatever IX
' held before the call. The grid helpers receive a C1FlexGrid as Object and reach its print and
' Excel members through late binding, which Option Strict Off permits.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Module pomall
    ''' <summary>
    ''' Discrete Random Variable Generation
    ''' </summary>
    Public Function disc(ByVal ogrenze As Object, ByVal Cprob As Object, ByVal n As Integer) As Single

        Dim Y, X As Single
        Dim i, nn As Integer

        X = Rnd()
        nn = n

        ' Cprob must be a 1-based ascending cumulative table castable to Single(), and the first
        ' index whose value reaches X selects the matching ogrenze entry. For example, with
        ' Cprob(1..3) of 0.2, 0.7 and 1.0 and X of 0.5, the loop stops at i=2; if no entry reaches
        ' X, Y keeps its default 0.
        For i = 1 To nn
            If (CType(Cprob, Single())(i) >= X) Then
                Y = CType(ogrenze, Single())(i)

                Exit For

            End If
        Next i

        disc = Y

    End Function
    ''' <summary>
    ''' Standard Normal Random Variate
    ''' </summary>
    Public Function N01Gen() As Single

        Dim X, Z, U As Single

        U = Rnd()
        X = Rnd()

        ' U picks the branch: below the first threshold the result is a direct linear transform of
        ' two uniforms, while the remaining range splits three ways, each drawing Z by rejection
        ' until its test passes.
        If (U < 0.919544) Then

            N01Gen = 2.40376 * (X + U * 0.825339) - 2.11403

        Else

            If (U >= 0.965487) Then

                Do
                    Z = Math.Sqrt(4.46911 - 2 * Math.Log(Rnd()))
                Loop While (Z * Rnd() > 2.11403)

            ElseIf (U < 0.949991) Then

                Do
                    Z = Rnd() * 0.28973
                Loop While (0.398942 * Math.Exp(-Z * Z / 2) - 0.382545 < Rnd() * 0.0163977)

            Else

                Do
                    Z = 1.8404 + Rnd() * 0.273629
                Loop While (0.398942 * Math.Exp(-Z * Z / 2) - 0.443299 + Z * 0.209694 < Rnd() * 0.0427026)

            End If

            ' Every rejection branch yields a non-negative Z, so X, unused there otherwise,
            ' supplies the sign with equal odds.
            If (X <= 0.5) Then Z = -Z

            N01Gen = Z

        End If

    End Function
    ''' <summary>
    ''' Uniform Random Variable Generation
    ''' </summary>
    Public Function Unif() As Single

        Dim k As Long

        ' The quotient k and the k*2836 term compute 16807*IX modulo 2147483647 without forming
        ' the full product, since 127773*16807+2836 equals that modulus; a non-positive result is
        ' lifted by one modulus.
        k = CLng(IX / 127773)
        IX = 16807 * (IX - k * 127773) - k * 2836

        If (IX <= 0) Then IX = IX + 2147483647

        ' Multiplying by roughly 1/2147483647 maps the positive seed into the unit interval.
        Unif = IX * 0.0000000004656612875

    End Function
    ''' <summary>
    ''' Drukken van Datagrid
    ''' </summary>
    Public Sub fgDrucken(ByVal tabelle As Object, ByVal Titel As Object)
        Dim pageSettings As Object = tabelle.PrintParameters.PrintDocument.DefaultPageSettings
        pageSettings.Landscape = True
        pageSettings.Margins.Left = 100
        pageSettings.Margins.Right = 100
        tabelle.PrintParameters.HeaderFont = New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Bold)
        tabelle.PrintParameters.FooterFont = New System.Drawing.Font("Courier New", 8, System.Drawing.FontStyle.Italic)
        ' Titel is both the document name and, with today's date as dd.MM.yy, the page header; the
        ' dialog lets the user cancel before anything prints.
        tabelle.PrintGrid(Titel, PrintGridFlags.FitToPageWidth Or PrintGridFlags.ShowPrintDialog, Titel & " " & Format(Today, "dd.MM.yy"), "*** Vertraulich ***")
    End Sub
    ''' <summary>
    ''' Abspeichern als XLS Datei von Datagrid
    ''' </summary>
    Public Sub fgAlsExcelSpeichern(ByVal tabelle As Object, ByVal Workbook As Object)
        Dim DLG_Save As System.Windows.Forms.SaveFileDialog

        DLG_Save = New System.Windows.Forms.SaveFileDialog
        DLG_Save.OverwritePrompt = True

        With DLG_Save

            .Title = "XLS-Datei speichern als..."
            .Filter = "XLS-Datei (*.xls)|*.xls|Alle Dateien (*.*)|*.*"

        End With

        ' Nothing is written when the dialog is cancelled or returns an empty name; export errors
        ' are shown in a message box instead of propagating.
        If (DLG_Save.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then

            If (Len(DLG_Save.FileName) <> 0) Then

                Try

                    tabelle.SaveExcel(DLG_Save.FileName, Workbook, FileFlags.IncludeFixedCells)
                    MsgBox("Die Daten wurden als " & DLG_Save.FileName & " gespeichert.", MsgBoxStyle.OkOnly)

                Catch ex As Exception

                    MsgBox("Datei kann nicht als XLS gespeichert werden." & Chr(13) & ex.Message, MsgBoxStyle.OkOnly)

                End Try

            End If

        End If

    End Sub
    ''' <summary>
    ''' Gamma Random Variable Generation
    ''' </summary>
    Public Function GamGen(ByVal shape As Single, ByVal BETA As Single) As Object

        Dim x, A, b, C, D, E, U1, U2, V, Y, Z, W, P As Single

        If (shape = 1) Then

            ' Here shape*BETA equals BETA, so this is an exponential draw with scale BETA.
            GamGen = shape * BETA * -Math.Log(Rnd())

        Else

            If (shape > 1) Then

                A = 1 / Math.Sqrt(2 * shape - 1)
                b = shape - Math.Log(4)
                C = shape + 1 / A
                E = 4.5
                D = 1 + Math.Log(E)

                ' A candidate from a logistic transform of U1 is accepted by the cheap linear test
                ' first, otherwise by the exact log test, and the loop repeats until one passes.
                Do

                    U1 = Rnd()
                    U2 = Rnd()
                    V = A * Math.Log(U1 / (1 - U1))
                    Y = shape * Math.Exp(V)
                    Z = U1 * U1 * U2
                    W = b + C * V - Y

                    If (W + D - E * Z >= 0) Then
                        x = Y
                        Exit Do
                    End If

                    If (W >= Math.Log(Z)) Then
                        x = Y
                        Exit Do
                    End If

                Loop

            ElseIf (shape < 1) Then

                ' b splits b*U1 into a power-law piece (P<=1) and an exponential tail (P>1), each
                ' with its own acceptance test on U2.
                b = (Math.Exp(1) + shape) / Math.Exp(1)

                Do

                    U1 = Rnd()
                    P = b * U1

                    If (P <= 1) Then

                        Y = P ^ (1 / shape)
                        U2 = Rnd()

                        If (U2 <= Math.Exp(-Y)) Then
                            x = Y
                            Exit Do
                        End If

                    Else

                        Y = -Math.Log((b - P) / shape)
                        U2 = Rnd()

                        If (U2 <= Y ^ (shape - 1)) Then
                            x = Y
                            Exit Do
                        End If

                    End If

                Loop

            End If

            ' Both rejection branches produce a unit-scale variate, so multiplying by BETA applies
            ' the scale.
            GamGen = x * BETA

        End If

    End Function

End Module
End Namespace
