' Copies a grid's first Mzeil rows and Nspal columns to the clipboard as an HTML table, as a LaTeX
' table, or through the grid's own selection text. It also provides an ascending insertion sort
' that moves an index array in step with the values. The rest computes standard normal values:
' density, upper tail probability, and first and second order loss, which build on one another.
' The LaTeX and selection copies set the module flag Kopiert to True while copying and back to
' False afterwards.
Option Strict Off
Option Explicit On

Imports System.Math

Namespace PMT
Partial Module pomall

    ''' <summary>
    ''' Insertion sort over positions 1 to nAnzahl, so position 0 is never touched. Arr must hold
    ''' Single and indrr Integer. Because the scan stops at the first value &lt;= a, equal values
    ''' keep their order. For example, Arr 3,1,2 with indrr 1,2,3 becomes 1,2,3 with indrr 2,3,1.
    ''' </summary>
    Sub piksortup(ByVal nAnzahl As Integer, ByVal Arr As Object, ByVal indrr As Object)
        Dim i, j As Integer
        Dim a As Single
        Dim indxt As Integer
        Dim n As Integer
        n = nAnzahl

        For j = 2 To n
            a = DirectCast(Arr, Single())(j)
            indxt = DirectCast(indrr, Integer())(j)
            For i = j - 1 To 1 Step -1
                If DirectCast(Arr, Single())(i) <= a Then GoTo 10
                DirectCast(Arr, Single())(i + 1) = DirectCast(Arr, Single())(i)
                DirectCast(indrr, Integer())(i + 1) = DirectCast(indrr, Integer())(i)
            Next i
            ' The scan reached the front without stopping, so i = 0 places the element at position
            ' 1.
            i = 0
10:
            DirectCast(Arr, Single())(i + 1) = a
            DirectCast(indrr, Integer())(i + 1) = indxt
        Next j

    End Sub

    ''' <summary>
    ''' Cells are read with zero-based Ctrl.Item(row, col) and pasted between tags without any
    ''' conversion.
    ''' </summary>
    Sub fgKopierenHtml(ByVal Ctrl As Object, ByVal Mzeil As Integer, ByVal Nspal As Integer)

        Dim Kopie As String
        Dim i, j As Integer
        Kopie = ""

        Kopie = " <TABLE> "
        Clipboard.Clear()

        For i = 0 To Mzeil - 1
            Kopie = Kopie & " <TR> "
            For j = 0 To Nspal - 1
                If j >= Nspal - 1 Then
                    Kopie = Kopie & " <TD> " & CStr(Ctrl.Item(i, j)) & " </TD>"
                Else
                    Kopie = Kopie & " <TD> " & CStr(Ctrl.Item(i, j)) & " </TD>"
                End If
            Next j
            Kopie = Kopie & " </TR>"
        Next i

        Kopie = Kopie & " </TABLE>"
        Clipboard.SetText(Kopie)

    End Sub

    ''' <summary>
    ''' One "l" is added per column, so Nspal = 3 gives {lll}. The table is closed with \hline
    ''' before \end{tabular}.
    ''' </summary>
    Sub fgKopierenTex(ByVal Ctrl As Object, ByVal Mzeil As Integer, ByVal Nspal As Integer)

        Dim Kopie As String
        Dim i, j As Integer
        Dim Zwsp As String
        Dim Trenn As String
        Dim Nczeil As Boolean
        Nczeil = True

        Kopiert = True

        Kopie = ""

        Try
            If Nczeil Then
                Trenn = " & "
                Zwsp = " \\"
                Kopie = "\begin{table}[h]" & vbCrLf
                Kopie = Kopie & "\centering" & vbCrLf
                Kopie = Kopie & "\caption{Tabelle}" & vbCrLf
                Kopie = Kopie & "\label{tab:tabelle}" & vbCrLf
                Kopie = Kopie & "\small" & vbCrLf
                Kopie = Kopie & "\begin{tabular}{"
                For i = 1 To Nspal
                    Kopie = Kopie & "l"
                Next i
                Kopie = Kopie & "}" & vbCrLf
            Else
                Trenn = vbTab
                Zwsp = ""
            End If

            Clipboard.Clear()

            For i = 0 To Mzeil - 1
                For j = 0 To Nspal - 1
                    ' Empty cells are written back into the control itself as "".
                    If Ctrl.Item(i, j) = Nothing Then Ctrl.Item(i, j) = ""
                    ' A "Summe" cell spans Nspal - 1 columns, and the rest of that row is skipped.
                    If CStr(Ctrl.Item(i, j)) = "Summe" Then
                        Kopie = Kopie & "\multicolumn{" & (Nspal - 1).ToString & "}{l}{" & Ctrl.Item(i, j).ToString & "}"
                        Exit For
                    End If
                    If j >= Nspal - 1 Then
                        Kopie = Kopie & CStr(Ctrl.Item(i, j))
                    Else
                        Kopie = Kopie & CStr(Ctrl.Item(i, j)) & Trenn
                    End If
                Next j
                Kopie = Kopie & Zwsp & vbCrLf
            Next i

            If Nczeil Then
                Kopie = Kopie & "\hline" & vbCrLf
                Kopie = Kopie & "\end{tabular}" & vbCrLf
                Kopie = Kopie & "\end{table}"
            End If

            Clipboard.SetText(Kopie)
            Kopie = ""

            ' Kopiert is reset only on success. After an error it stays True and a message is
            ' shown.
            Kopiert = False
        Catch ex As Exception
            MsgBox("Fehler beim Kopieren der Tabelle.", MsgBoxStyle.Critical, "PMT")
        End Try

    End Sub

    Sub fgKopieren(ByVal Ctrl As Object, ByVal Mzeil As Integer, ByVal Nspal As Integer)

        ' Kopie der Daten bis zur nspalte
        ' hier muss auch die nadresse angegeben werden zum Kopieren aller Daten bis zurzeile

        Kopiert = True

        ' Selects rows 0..Mzeil-1 and columns 0..Nspal-1, so Clip holds just that block. The
        ' cursor then returns to 0,0.
        Ctrl.Select(0, 0, Mzeil - 1, Nspal - 1)
        Clipboard.SetText(Ctrl.Clip)
        Ctrl.Row = 0
        Ctrl.Col = 0

        Kopiert = False

    End Sub
    ''' <summary>
    ''' Second order loss. At Z = 0 the result is 0.5 × 0.5 = 0.25.
    ''' </summary>
    Function N01SecondOrderLoss(ByVal Z As Double)

        Dim fehl As Double
        fehl = N01FehlProb(Z)
        N01SecondOrderLoss = 0.5 * ((1 + Z ^ 2) * fehl - Z * N01Dichte(Z))

    End Function
    Function N01Dichte(ByVal x As Double) As Double

        Dim Konst, exxp As Double
        Dim pi As Double = 3.141592653589793
        Konst = 1 / Sqrt(2 * pi)
        exxp = Exp(-0.5 * x * x)

        N01Dichte = Konst * exxp

    End Function
    ''' <summary>
    ''' RF is the lower probability at |XK|, truncated to four decimals, so 0.84134 becomes 0.8413.
    ''' Both branches then give P(Z &gt; XK); for example, XK = 0 gives 0.5.
    ''' </summary>
    Function N01FehlProb(ByVal XK As Double) As Double

        Dim RF, ZA, AX As Double

        ' error probability in normality

        AX = Abs(XK)
        ZA = 1 / Sqrt(2)
        RF = 0.5 + 0.5 * N01HilfFunc(AX * ZA)
        RF = 0.0001 * Int(10000 * RF)
        If XK <= 0 Then
            N01FehlProb = RF
        Else
            N01FehlProb = 1 - RF
        End If

    End Function
    ''' <summary>
    ''' First order loss, density minus Z times the upper tail. At Z = 0 it is about 0.3989.
    ''' </summary>
    Function N01ErwFehl(ByVal Z As Double) As Double

        ' approximation of E(fehl)

        Dim vshd As Double
        vshd = N01FehlProb(Z)
        N01ErwFehl = N01Dichte(Z) - Z * vshd

    End Function
    ''' <summary>
    ''' Polynomial approximation of the error function for x &gt;= 0. It is 0 at x = 0 and
    ''' approaches 1 as x grows.
    ''' </summary>
    Function N01HilfFunc(ByVal x As Double) As Double

        N01HilfFunc = 1 - 1 / (1 + 0.14112821 * x + 0.08864027 * x ^ 2 + 0.02743349 * x ^ 3 - 0.00039446 * x ^ 4 + 0.00328975 * x ^ 5) ^ 8

    End Function

End Module
End Namespace
