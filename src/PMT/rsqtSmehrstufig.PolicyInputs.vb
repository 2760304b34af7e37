' Handlers of a Windows form that keep paired input controls in step and prefill a quantity from
' three inputs. They also print the chart on the active tab without its legend and header, and
' check a grid of supplier times and probabilities. The numeric inputs feed ER, C3oben and C1oben,
' and the prefill computes 2 * ER * C3oben / C1oben from them. pruefdaten sets numWBZLieferant and
' fills the two supplier arrays from row 1 onward. SummeausgebenL reuses that count, so its total
' covers only as many rows as the last pruefdaten call read.
Namespace PMT
Partial Public Class rsqtSmehrstufig
    Inherits System.Windows.Forms.Form

    Private ER As Single
    ''' <summary>
    ''' Indexed from 1 and filled by pruefdaten from column 1 of fgProbL, so the array must already
    ''' hold at least numWBZLieferant + 1 elements.
    ''' </summary>
    Private ProbLieferant() As Single
    Private ZeitLieferant() As Integer
    ''' <summary>
    ''' Row count of fgProbL that both pruefdaten and SummeausgebenL loop over; it stays 0 until
    ''' pruefdaten reads a numeric Liefer, so any sum shown before then is 0.00.
    ''' </summary>
    Private numWBZLieferant As Integer
    Private C3oben As Single

    ''' <summary>
    ''' Legend and header are hidden only while ChartDrucken runs, and each is turned back on only
    ''' if it was visible before, so a chart the user had already stripped stays stripped.
    ''' </summary>
    Private Sub BildDruckenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim okay As Boolean
        Dim titelAn As Boolean

        If (TabControl1.SelectedTab.Name = "TabTagesausstoss") Then
            If (chTagesausstoss.Legend.Visible = True) Then
                chTagesausstoss.Legend.Visible = False
                okay = True
            Else
                okay = False
            End If
            If (chTagesausstoss.Header.Visible = True) Then
                chTagesausstoss.Header.Visible = False
                titelAn = True
            Else
                titelAn = False
            End If
            ChartDrucken()
            If (okay = True) Then
                chTagesausstoss.Legend.Visible = True
            End If
            If (titelAn = True) Then
                chTagesausstoss.Header.Visible = True
            End If
        Else
            If (Chart1.Legend.Visible = True) Then
                Chart1.Legend.Visible = False
                okay = True
            Else
                okay = False
            End If
            If (Chart1.Header.Visible = True) Then
                Chart1.Header.Visible = False
                titelAn = True
            Else
                titelAn = False
            End If
            ChartDrucken()
            If (okay = True) Then
                Chart1.Legend.Visible = True
            End If
            If (titelAn = True) Then
                Chart1.Header.Visible = True
            End If
        End If
    End Sub
    Private Sub EndeToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub txtrein_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Maximum is raised first so that copying the rounded value into txtreineinh never falls
        ' outside its range.
        If (txtreineinh.Maximum < CDbl(txtrein.Value)) Then
            txtreineinh.Maximum = CInt(CDbl(txtrein.Value))
        End If
        txtreineinh.Value = CInt(CDbl(txtrein.Value))
        txtreineinh.Focus()
    End Sub
    Private Sub txtbpein_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Any exception from the copy is swallowed, leaving txtbpeInh and the focus as they were.
        Try
            txtbpeInh.Value = CInt(CDbl(txtbpein.Value))
            txtbpeInh.Focus()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Qein_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Values below 1 are forced to 1 and the text is selected for re-entry; Qeinh is not
        ' updated on this branch.
        If (CSng(Qein.Value) < 1) Then 'sicher ist sicher
            Qein.Value = 1.0F
            Qein.Text = "1"
            Qein.Select(0, Len(Qein.Value))
        Else
            If (Qeinh.Maximum < CDbl(Qein.Value)) Then
                Qeinh.Maximum = CInt(CDbl(Qein.Value))
            End If
            ' CInt rounds half to even, so 2.5 becomes 2 and 3.5 becomes 4.
            Qeinh.Value = CInt(CDbl(Qein.Value))
        End If
    End Sub
    Private Sub Qrech_CheckedChanged(sender As Object, e As EventArgs)
        ' Exactly one of Qein and Qeinh is editable at a time.
        If (Qrech.Checked = True) Then
            Qeinh.Enabled = True
            Qein.Enabled = False
            Qein.Select()
            Qein.Select(0, Len(Qein.Value))
        Else
            Qein.Enabled = True
            Qeinh.Enabled = False
            If (CDbl(AnfQsys.Value) > 0 And CDbl(AnfEplan.Value) > 0 And CDbl(txtER.Value) > 0) Then
                C1oben = CSng(AnfQsys.Value)
                C3oben = CSng(AnfEplan.Value)
                ER = CSng(txtER.Value)
                ' Int truncates the quotient: with ER 100, C3oben 50 and C1oben 3 the value is
                ' 10000 / 3 = 3333.33, shown as 3333; if any input is not positive the box falls
                ' back to 1000.
                Qein.Text = Format(Int(2 * ER * C3oben / C1oben), "0") 'mit tats. AnfEplan
            Else
                Qein.Text = CStr(1000)
            End If
        End If
        ' Every row below the first of fgDas is dropped whenever the mode changes.
        fgDas.Rows.Count = 1
    End Sub

    Private Sub HOLD_LostFocus(sender As Object, e As EventArgs)
        ' The lower bound of 0.000001 keeps AnfQsys, the divisor of the prefill, above zero; on
        ' this branch C1oben and Qein are left unchanged.
        If (CSng(AnfQsys.Value) <= 0.000001) Then
            AnfQsys.Value = 0.000001F
        Else
            If (Qrech.Checked = False) Then
                If (CDbl(AnfQsys.Value) > 0 And CDbl(AnfEplan.Value) > 0 And CDbl(txtER.Value) > 0) Then
                    C1oben = CSng(AnfQsys.Value)
                    C3oben = CSng(AnfEplan.Value)
                    ER = CSng(txtER.Value)
                    Qein.Text = Format(Int(2 * ER * C3oben / C1oben), "0") 'mit tats. AnfEplan
                Else
                    Qein.Text = CStr(1000)
                End If
            End If
            C1oben = CSng(AnfQsys.Value)
        End If
        ' Kostenverlauf reruns only when points exist, and it also runs after the clamp above.
        If (AnzPunkte > 0) Then
            Kostenverlauf()
        End If
    End Sub

    Private Sub SETUP_LostFocus(sender As Object, e As EventArgs)
        ' Same clamp and prefill as HOLD_LostFocus, applied to AnfEplan and C3oben, but without
        ' recomputing Kostenverlauf.
        If (CSng(AnfEplan.Value) <= 0.000001) Then
            AnfEplan.Value = 0.000001F
        Else
            If (Qrech.Checked = False) Then
                If (CDbl(AnfQsys.Value) > 0 And CDbl(AnfEplan.Value) > 0 And CDbl(txtER.Value) > 0) Then
                    C1oben = CSng(AnfQsys.Value)
                    C3oben = CSng(AnfEplan.Value)
                    ER = CSng(txtER.Value)
                    Qein.Text = Format(Int(2 * ER * C3oben / C1oben), "0") 'mit tats. AnfEplan
                Else
                    Qein.Text = CStr(1000)
                End If
            End If
            C3oben = CSng(AnfEplan.Value)
        End If
    End Sub

    Private Sub fgProbL_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        Call SummeausgebenL()
    End Sub
    Public Sub SummeausgebenL()
        Dim I As Integer, l As Integer
        Dim anzl As Single
        anzl = 0
        l = numWBZLieferant
        For I = 1 To l
            anzl = anzl + CSng(fgProbL.Item(I, 1))
        Next
        txtProbenAusgabeL.Text = Format(anzl, "0.00")
    End Sub

    Private Sub pruefdaten(ByRef Fehler As Integer)
        Dim I As Integer
        Dim summe As Single
        Dim maxt As Integer
        ' Fehler is reset first so the caller sees 0 only when both the count and the probability
        ' sum are valid.
        Fehler = 0
        If IsNumeric(Liefer.Value) Then
            numWBZLieferant = CInt(Liefer.Value)
            summe = 0
            maxt = numWBZLieferant
            For I = 1 To maxt
                ZeitLieferant(I) = CInt(fgProbL.Item(I, 0))
                ProbLieferant(I) = CSng(fgProbL.Item(I, 1))
                summe = summe + ProbLieferant(I)
            Next
            ' Rounding to three decimals and keeping five characters tolerates small float error:
            ' a sum of 0.9996 formats as "1.000" and passes, while 0.998 fails.
            summe = CSng(Strings.Left(Format(summe, "0.000"), 5))
            If (summe <> 1.0) Then
                'Wahrscheinlichkeitssumme muss 1 sein
                MsgBox("Die Summe der Wahrscheinlichkeiten muss 1 ergeben.", MsgBoxStyle.Critical, Me.Text)
                Fehler = 1
            End If
        Else
            ' A non-numeric supplier count reports an error without a message and leaves the
            ' arrays untouched.
            Fehler = 1
        End If
    End Sub
End Class
End Namespace
