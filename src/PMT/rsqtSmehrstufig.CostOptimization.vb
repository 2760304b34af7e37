' Holds the cost-graph menu handlers, a recalculation of summed stock data, and a discrete queue
' computation. The graph handlers share AnzPunkte and the arrays ZLPunkt, Oben and Unten, which
' are indexed 1 to AnzPunkte. The sweep writes each value into TextBoxWert and then runs
' Button1_Click.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Namespace PMT
Partial Public Class rsqtSmehrstufig
    Inherits System.Windows.Forms.Form

#Region "Graph"


    Private Sub ResetKostengraphikToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Zeroing the count and the arrays together leaves the copied text and the chart empty
        ' until new points are added.
        AnzPunkte = 0
        Array.Clear(Oben, 0, Oben.Length)
        Array.Clear(Unten, 0, Unten.Length)
        Array.Clear(ZLPunkt, 0, ZLPunkt.Length)

        Me.C1Chart1.ChartGroups(0).ChartData.SeriesList.Clear()

    End Sub

    Private Sub KostenfunktionKopierenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' With AnzPunkte = 0, only this header reaches the clipboard.
        Dim Output As String = "X-Value" & " " & "Y Oben" & " " & "Y Unten" & vbNewLine
        For i As Integer = 1 To AnzPunkte

            Output = Output & ZLPunkt(i) & " " & Oben(i) & " " & Unten(i) & vbNewLine
        Next
        System.Windows.Forms.Clipboard.SetText(Output)
    End Sub

    Private Sub OptimierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim i As Integer = 1
        AnzPunkte = 0
        Me.C1Chart1.ChartGroups(0).ChartData.SeriesList.Clear()
        Try
            With Me

                'kini einlesen
                Dim kini As Single = CDbl(LoadValue("Solver_Start", , "Optimierung"))
                Dim inkrement As Single = CDbl(LoadValue("Solver_Inkrement", , "Optimierung"))
                Dim anzahl As Integer = CDbl(LoadValue("Solver_Anzahl", , "Optimierung"))

                ' The first value written is kini + inkrement, not kini; for example, start 10,
                ' step 2 and count 3 give 12, 14 and 16.
                For i = 1 To anzahl
                    .TextBoxWert.Text = kini + i * inkrement
                    Call Button1_Click(Nothing, Nothing)
                Next

            End With
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try

    End Sub
#End Region


    Private Sub Lagerdaten_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer
        With Me

            For i = 1 To AnzRet
                ' Column 1 of each grid row holds a mean and column 2 a standard deviation.
                MyDown(i) = CSng(.AxFGCosts(i, 1).ToString)
                SigDown(i) = CSng(.AxFGCosts(i, 2).ToString)
            Next
            ER = 0
            VR = 0

            For i = 1 To AnzRet
                ER = ER + MyDown(i)
                ' Means add directly, but standard deviations combine as the root of their summed
                ' squares; for example, 3 and 4 give SR = 5.
                VR = VR + (SigDown(i) ^ 2)
            Next
            SR = Math.Sqrt(VR)
            .TextBoxSR.Text = Format(SR)
            .TextBoxER.Text = Format(ER)
        End With
    End Sub
    Public Function GIG1Queue_calc(ByVal arrayA() As Double, ByVal arrayB() As Double, ByVal jamax As Integer, ByVal jbmax As Integer, ByRef ProbWarten() As Double) As Boolean
        Dim l, jrek, k, vmax, kmax As Integer
        Dim gam As Double
        Dim grek(), brek(), crek(), drek(), dreki(), arek() As Double
        ReDim brek(1000)
        ReDim crek(1000)
        ReDim drek(1000)
        ReDim dreki(1000)
        ReDim arek(1000)
        ReDim grek(1000)
        kmax = 50
        vmax = 100
        ' For jrek <= 0 the sum goes to arek(-jrek); for example, jrek = -1 gives arek(1) = the
        ' sum of arrayB(l)*arrayA(l+1).
        For jrek = -jamax To jbmax
            gam = 0.0#
            If jrek <= 0 Then
                For l = 0 To jbmax
                    If l - jrek >= 0 Then
                        gam = gam + arrayB(l) * arrayA(l - jrek)
                    End If
                Next l
                arek(-jrek) = gam
            Else
                For l = 0 To jbmax
                    If l - jrek >= 0 Then
                        gam = gam + arrayB(l) * arrayA(l - jrek)
                    End If
                Next l
                grek(jrek) = gam
            End If
        Next jrek

        For l = 0 To jamax
            crek(l) = 0.0#
        Next l
        For l = 1 To jbmax
            dreki(l) = 0.0#
        Next l
        k = 0
        ' Each pass rebuilds brek and drek from the previous crek and dreki, for kmax + 1 = 51
        ' passes with no convergence test. Index jrek + l reaches vmax + jamax, so it must stay
        ' within the 1000-element buffers.
        Do
            For l = 0 To jamax
                gam = arek(l)
                For jrek = 1 To vmax
                    gam = gam + dreki(jrek) * crek(jrek + l) / (1 - crek(0))
                Next jrek
                brek(l) = gam
            Next l
            For l = 1 To jbmax
                gam = grek(l)
                For jrek = 1 To vmax
                    gam = gam + dreki(jrek + l) * crek(jrek) / (1 - crek(0))
                Next jrek
                drek(l) = gam
            Next l
            If k >= kmax Then Exit Do
            Array.Copy(drek, dreki, dreki.Length)
            Array.Copy(brek, crek, crek.Length)
            k = k + 1
        Loop

        gam = 0.0#
        For l = 1 To jbmax
            gam = gam + drek(l)
        Next l
        ProbWarten(0) = 1 - gam / (1 - brek(0))
        ' ProbWarten needs at least vmax + 1 = 101 elements, and each entry is built from earlier
        ' ones, so index 0 must be set first.
        For jrek = 1 To vmax
            gam = 0.0#
            For l = 1 To jbmax
                If jrek - l >= 0 Then
                    gam = gam + ProbWarten(jrek - l) * drek(l)
                End If
            Next l

            ProbWarten(jrek) = gam / (1 - brek(0))

        Next jrek
        Return True
    End Function
End Class
End Namespace
