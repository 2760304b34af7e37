' Shared module-level helpers: a formula routine (BS1) that derives three outputs from RO, two
' squared-variation inputs and Lambda, lenient numeric conversions, clearing of a grid block,
' message boxes that report a limit and then reselect the control's text, number-to-text
' formatting, and insertion sorts that carry a parallel index array along with the values. The
' message routines finish with Markieren so the user can retype the value at once. The public
' fields hold state shared across the program.
Namespace PMT
Partial Module pomall
    Public Testversion As Boolean = False
    Public rgStyleNewBackColor As Color
    Public rgStyleAccentBackColor As Color
    Public cdsFillStyleFillType As Integer = 0

    Public DispoMessage
    Public MPMFarben As Boolean = False
    ''' <summary>
    ''' Equal inputs return Wert1, which is the same value.
    ''' </summary>
    Public Function MaxVon(ByVal Wert1 As Long, ByVal wert2 As Long) As Long
        If Wert1 < wert2 Then MaxVon = wert2 Else MaxVon = Wert1
    End Function
    ''' <summary>
    ''' RO=1 divides by zero in 1-RO and Lambda=0 divides by zero in ET; with Doubles these give
    ''' Infinity or NaN, not an exception. Example: RO=0.5, CA2=1, CB2=1, Lambda=2 gives CD2=1,
    ''' en=1, ET=0.5.
    ''' </summary>
    Public Sub BS1(RO As Double, CB2 As Double, CA2 As Double, ByRef CD2 As Double, ByRef ET As Double, ByRef en As Double, ByVal Lambda As Double)
        Dim A As Double, B As Double, CC2 As Double, CE2 As Double, C As Double

        C = RO * RO
        A = 1 - C

        B = (CA2 + C * CB2) / (1 + C * CB2)

        CC2 = C * CB2
        CD2 = A * B + CC2

        ' A and B are reused here. For the example, A = 0.25*2/1.25 = 0.4 and B = 1.25/1 = 1.25,
        ' so en = 0.4*1.25+0.5 = 1.
        A = (C * (1 + CB2)) / (1 + C * CB2)

        B = (CA2 + C * CB2) / (2 * (1 - RO))

        CC2 = RO
        en = A * B + CC2

        CE2 = RO / Lambda

        ' A and B still hold the en terms, so ET = (A*B + RO)/Lambda, which is en/Lambda.
        A = A
        B = B / Lambda

        ET = A * B + CE2

    End Sub

    ''' <summary>
    ''' The ",Doub" marker and empty text give 0. Any other non-numeric text makes CSng throw.
    ''' </summary>
    Public Function CHTSng(Wert) As Single
        If Wert = ",Doub" Then
            CHTSng = 0

        ElseIf Wert = "" Then
            CHTSng = 0
        Else
            CHTSng = CSng(Wert)
        End If
    End Function
    ''' <summary>
    ''' Both branches convert the same way, so non-numeric text throws in either case.
    ''' </summary>
    Public Function CHTdbl(txtWert) As Double
        If VarType(txtWert) = vbString Then
            CHTdbl = CDbl(txtWert)
        Else
            CHTdbl = CDbl(txtWert)

        End If
    End Function
    ''' <summary>
    ''' Clears data and style from (r,c) to the last row and column. Errors such as an out-of-range
    ''' start are swallowed, and Aufheben runs in every case.
    ''' </summary>
    Public Sub Matloesch(fg As Object, r As Integer, c As Integer)
        Try
            Dim lngbereich As C1.Win.C1FlexGrid.CellRange
            lngbereich = fg.GetCellRange(r, c, fg.Rows.Count - 1, fg.Cols.Count - 1)
            With lngbereich
                .Data = Nothing
                .Style = Nothing
            End With
        Catch ex As Exception
        End Try
        Aufheben(fg)
    End Sub
    ''' <summary>
    ''' Late-bound, so Ctl must expose SelectionStart, SelectionLength and Text; selecting the whole
    ''' text lets the next keystroke replace it.
    ''' </summary>
    Public Sub Markieren(Ctl)
        Ctl.SelectionStart = 0
        Ctl.SelectionLength = Len(Ctl.text)
    End Sub
    Public Sub MaxMeld(Ctrl As Object, Maxwert As Integer, Z As Object)
        MsgBox(Local.strMaximaleAnzahl & " darf das Limit von " & Format(Maxwert, zahlformat), MsgBoxStyle.Exclamation, "M A X T X T")
        ' Aufheben receives the limit as text before the text is selected.
        Aufheben(Ctrl, CStr(Maxwert))
        Markieren(Ctrl)

    End Sub
    Public Sub MinMeld(Ctrl As Object, Minwert As Integer, Z As Object)
        MsgBox(Messages.strMinimalerWert & "von " & Z & " darf das Limit von " & Format(Minwert, zahlformat), MsgBoxStyle.Exclamation, "M A X T X T")
        Aufheben(Ctrl, CStr(Minwert))
        Markieren(Ctrl)
    End Sub
    Public Sub Minein(Ctrl)
        MsgBox(MessageText.maxZ, MsgBoxStyle.Critical)
        Markieren(Ctrl)
    End Sub
    ''' <summary>
    ''' InStr returns 0 when strPunkt is absent, so the difference is the full length and CStr is
    ''' used. Format with zahlformat is used only when strPunkt is the last character.
    ''' </summary>
    Public Function MaxVierZiffern(wert As Single) As String
        Dim c
        c = ""

        Select Case (Len(CStr(wert)) - InStr(CStr(wert), strPunkt))
            Case Is > 0
                MaxVierZiffern = CStr(wert)

            Case Else
                MaxVierZiffern = Format(wert, zahlformat)
        End Select
    End Function

    ''' <summary>
    ''' Same rule as MaxVierZiffern, but it formats with zahlformatzw.
    ''' </summary>
    Public Function MaxZweiText(wert As Single) As String
        Dim C
        C = ""


        Select Case (Len(CStr(wert)) - InStr(CStr(wert), strPunkt))
            Case Is > 0

                MaxZweiText = CStr(wert)

            Case Else
                MaxZweiText = Format(wert, zahlformatzw)
        End Select
    End Function


    Public Function MaxZweiTextNull(wert As Single) As String

        ' Exactly zero shows strLeer instead of a formatted 0.
        Select Case wert
            Case 0
                MaxZweiTextNull = Messages.strLeer
            Case Else
                MaxZweiTextNull = CStr(Format(wert, zahlformatzw))
        End Select

    End Function


    Public Sub OutHigh(Ctrl As Object, Maxwert As Single)
        MsgBox("Maximaler Wert: " & Format(Maxwert, "###,#0.00") & " " & Messages.strwurdeunterschritten, MsgBoxStyle.Critical, "M A X T X T")
        Markieren(Ctrl)
    End Sub
    Public Sub Outlow(Ctrl As Object, Minwert As Single)
        MsgBox("Minimaler Wert: " & Format(Minwert, "###,#0.00") & " " & Messages.strwurdeunterschritten, MsgBoxStyle.Critical, "M A X T X T")
        Markieren(Ctrl)
    End Sub
    Public Sub Outmax(Ctrl As Object, Max As Single)
        MsgBox("Maximale Länge: " & Format(Max, "###,##0"), MsgBoxStyle.Critical, "M A X T X T")
        Markieren(Ctrl)
    End Sub
    Public Sub OutmaxInt(Ctrl As Object, Max As Integer)
        MsgBox("Maximale Länge: " & Format(Max, zahlformat), MsgBoxStyle.Critical, "M A X T X T")
        Markieren(Ctrl)
    End Sub
    Public Sub OutMin(Ctrl As Object, Min As Double)
        MsgBox("Der minimal zulässige Wert: " & Format(Min, "###,##0"), MsgBoxStyle.Critical, "M A X T X T")
        Markieren(Ctrl)
    End Sub
    Public Sub outint(Ctrl As Object, Min As Integer, Max As Integer)
        MsgBox("Angegebene Zahl  zwischen " & CStr(Min) & " und " & CStr(Max) & " " & Messages.strwurdeumerschritten, MsgBoxStyle.Critical, "M A X T X T")
        Markieren(Ctrl)
    End Sub


    Public Sub MindestGr(ByVal f)
    End Sub

    ''' <summary>
    ''' Ascending insertion sort over the 1-based elements 1..nAnzahl; element 0 is ignored and
    ''' nAnzahl below 2 does nothing. Passing an array ByVal copies only the reference, so the
    ''' caller's arrays are reordered. Example: Arr 3,1,2 with indrr 1,2,3 becomes 1,2,3 with indrr
    ''' 2,3,1.
    ''' </summary>
    Public Sub piksort2up(ByVal nAnzahl As Integer, ByVal Arr As Object, ByVal indrr As Object)
        Dim i, j
        Dim temp, Index
        For j = 2 To nAnzahl

            temp = Arr(j)
            Index = indrr(j)
            i = j - 1

            Do While i >= 1
                ' The strict comparison keeps equal values in their input order.
                If Arr(i) > temp Then
                    Arr(i + 1) = Arr(i)
                    indrr(i + 1) = indrr(i)
                Else
                    Exit Do
                End If
                i = i - 1
            Loop
            Arr(i + 1) = temp
            indrr(i + 1) = Index
        Next
    End Sub
    ''' <summary>
    ''' Descending sort; stopping at &gt;= keeps equal values in order. temp is Single, so values
    ''' written back are rounded to Single precision.
    ''' </summary>
    Public Sub piksort2down(ByVal nAnzahl As Integer, ByVal Arr As Object, ByVal indrr As Object)
        Dim i As Integer, j As Integer
        Dim temp As Single, Index As Integer
        For j = 2 To nAnzahl

            temp = Arr(j)
            Index = indrr(j)
            i = j - 1

            Do While i >= 1
                If Arr(i) >= temp Then Exit Do

                Arr(i + 1) = Arr(i)
                indrr(i + 1) = indrr(i)

                i = i - 1
            Loop
            Arr(i + 1) = temp
            indrr(i + 1) = Index
        Next j
    End Sub
    ''' <summary>
    ''' Same algorithm and typing as piksort2down.
    ''' </summary>
    Public Sub piksortdown(ByVal nAnzahl As Integer, ByVal Arr As Object, ByVal indrr As Object)
        Dim i As Integer, j As Integer
        Dim temp As Single, Index As Integer
        For j = 2 To nAnzahl '   Pick out each element in turn.

            temp = Arr(j)
            Index = indrr(j)
            i = j - 1

            Do While i >= 1
                If Arr(i) >= temp Then Exit Do

                Arr(i + 1) = Arr(i)
                indrr(i + 1) = indrr(i)

                i = i - 1
            Loop
            Arr(i + 1) = temp
            indrr(i + 1) = Index
        Next j
    End Sub
End Module
End Namespace
