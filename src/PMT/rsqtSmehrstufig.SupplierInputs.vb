' Focus-loss handlers check the supplier and retailer inputs, then write derived totals back into
' text boxes and the FlexGrid tables. The retailer count in txtAnzRet sets the number of
' FlexRetVerf rows and scales the pooled demand. For identical stores, the mean grows linearly
' with the count and the deviation grows with its square root. The handlers share form fields such
' as AnzRet, ER, VR and SR, and several reread the count text rather than trust a stored value. A
' menu handler loads a three-store, three-supplier example and calls ML_LostFocus to size the
' supplier grid before filling it.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class rsqtSmehrstufig
        Inherits System.Windows.Forms.Form

        '-----------------------------------------------------------------------------------------------------------------------------
        Private Sub ML_LostFocus(sender As Object, e As EventArgs)
            Dim r As C1.Win.C1FlexGrid.CellRange
            numWBZLieferant = CInt(txtAnzLieferant.Text)
            ' A count below 1 or above lmax resets the text and returns focus before the grid is
            ' touched, so FlexLief keeps its old rows.
            If numWBZLieferant < 1 Then
                MsgBox(Cptn(3124), MsgBoxStyle.Critical, Me.Text)
                txtAnzLieferant.Text = CStr(1)
                txtAnzLieferant.Focus()
                Exit Sub
            ElseIf numWBZLieferant > lmax Then
                MsgBox(Cptn(3043) & Format(lmax, ""), MsgBoxStyle.Critical, Me.Text)
                numWBZLieferant = lmax
                txtAnzLieferant.Text = CStr(lmax)
                txtAnzLieferant.Focus()
                Exit Sub
            End If
            ' The grid has one header row plus one row per supplier, so 3 suppliers give 4 rows;
            ' rows 1 to the last, columns 0 and 1, are then cleared, and the header is left as it
            ' is.
            FlexLief.Rows.Count = numWBZLieferant + 1
            FlexLief.Select(1, 0, FlexLief.Rows.Count - 1, 1, False)
            r = FlexLief.Selection
            r.Clear(ClearFlags.Content)
            ' A single supplier gets the full share of 1 in column 1.
            If numWBZLieferant = 1 Then
                FlexLief.SetData(1, 1, Format(1.0, ""))
            End If
        End Sub
        Private Sub txtAnzRet_LostFocus(sender As Object, e As EventArgs)
            Dim erAbtrag As Single
            AnzRet = CInt(txtAnzRet.Text)
            ' Identical stores derive the totals from the per-store values: a mean of 100, a
            ' deviation of 30 and 3 stores give 300 and sqrt(900*3), about 51.96.
            If rbNichtidentisch.Checked Then
                FlexRetVerf.Rows.Count = AnzRet + 1
            Else
                erAbtrag = CSng(EvRDown.Text)
                txtErunten.Text = Format(erAbtrag * AnzRet, "")
                erAbtrag = CSng(SvRDown.Text)
                txtSRunten.Text = Format(Math.Sqrt(erAbtrag ^ 2 * AnzRet), "")
            End If
        End Sub
        Private Sub EvRDown_LostFocus(sender As Object, e As EventArgs)
            If rbNichtidentisch.Checked Then Exit Sub
            AnzRet = CInt(txtAnzRet.Text)
            ' Values at or below 0.01 are replaced by 0.01, and the handler exits without
            ' recomputing the totals.
            If CSng(EvRDown.Text) <= 0.01 Then
                EvRDown.Text = CStr(0.01F)
                Exit Sub
            End If
            ERdown = CSng(EvRDown.Text)
            txtErunten.Text = Format(ERdown * AnzRet, "")
            If chkBestellmengeFix.Checked Then Exit Sub

            ' Computes sqrt(2*ER*C3/C1): ER 300, C3 50 and C1 3 give sqrt(10000) = 100; if any
            ' input is not positive, 1000 is written instead.
            If CDbl(txtC1.Text) > 0 And CDbl(txtC3.Text) > 0 And CDbl(txtErunten.Text) > 0 Then
                C1oben = CSng(txtC1.Text)
                C3oben = CSng(txtC3.Text)
                ER = CSng(EvRDown.Text) * AnzRet
                txtAntProz.Text = Format(Math.Sqrt(2 * ER * C3oben / C1oben), "")
            Else
                txtAntProz.Text = CStr(1000)
            End If
        End Sub
        Private Sub SvRDown_LostFocus(sender As Object, e As EventArgs)
            If rbNichtidentisch.Checked Then Exit Sub

            If CSng(SvRDown.Text) <= 0.01 Then
                SvRDown.Text = CStr(0.01F)
                Exit Sub
            End If
            SRdown = CSng(SvRDown.Text)
            ' The per-store variance is multiplied by the store count before the square root,
            ' which matches the txtAnzRet handler.
            VRdown = CSng(SRdown ^ 2)
            AnzRet = CInt(txtAnzRet.Text)
            VR = VRdown * AnzRet
            SR = CSng(Math.Sqrt(VR))
            txtSRunten.Text = Format(SR, "")
        End Sub
        Private Sub txtC1unten_LostFocus(sender As Object, e As EventArgs)

            ' When the value is floored to 1e-6, C1unten keeps its previous value, and the cost
            ' curve is redrawn only once AnzPunkte is positive.
            If CSng(txtC1unten.Text) <= 0.000001 Then
                txtC1unten.Text = CStr(0.000001F)
            Else
                C1unten = CSng(txtC1unten.Text)
            End If
            If AnzPunkte > 0 Then
                Kostenverlauf()
            End If

        End Sub
        '-------------------------------------------------------------------------------------------------------------
        Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs)
            ' Empties the result grid and stretches column 0 to the full grid width.
            FlexErgebnis.Rows.Count = 0
            FlexErgebnis.Cols(0).Width = FlexErgebnis.Size.Width
        End Sub
        Private Sub NichtidentischeLagerToolStripMenuItem_Click(sender As Object, e As EventArgs)
            Dim i As Integer
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid
            If rbNichtidentisch.Checked Then
                txtAnzRet.Text = CStr(3)
                AnzRet = CInt(CDbl(txtAnzRet.Text))
                MyDown(1) = 100
                MyDown(2) = 50
                MyDown(3) = 200
                SigDown(1) = 30
                SigDown(2) = 20
                SigDown(3) = 60
                lblHinweis.Text = ""
                txtAntProz.Text = ""
                ER = 0
                VR = 0

                ' Means and variances are summed: 100+50+200 = 350, and 900+400+3600 = 4900, so SR
                ' = 70.
                For i = 1 To AnzRet
                    ER = ER + MyDown(i)
                    VR = CSng(VR + SigDown(i) ^ 2)
                Next
                SR = CSng(Math.Sqrt(VR))
                txtSRunten.Text = Format(SR, "")
                txtErunten.Text = Format(ER, "")

                grid = FlexRetVerf
                grid.AllowEditing = True
                grid.Cols.Count = 3
                grid.Rows.Count = AnzRet + 1
                ' Column widths split the grid width in the ratio 1:2:2.
                grid.Cols(0).Width = CInt(grid.Size.Width / 5)
                grid.Cols(1).Width = CInt(grid.Size.Width / 5 * 2)
                grid.Cols(2).Width = CInt(grid.Size.Width / 5 * 2)
                grid.Cols(0).TextAlign = TextAlignEnum.CenterCenter
                grid.Cols(1).TextAlign = TextAlignEnum.CenterCenter
                grid.Cols(2).TextAlign = TextAlignEnum.CenterCenter
                grid.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                grid.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
                grid.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter

                FlexRetVerf.SetData(0, 0, Cptn(3130))
                FlexRetVerf.SetData(0, 1, Cptn(3114))
                FlexRetVerf.SetData(0, 2, "Kosten ")
                For i = 1 To AnzRet
                    FlexRetVerf.SetData(i, 0, Format(i, ""))
                    FlexRetVerf.SetData(i, 1, Format(MyDown(i), ""))
                    FlexRetVerf.SetData(i, 2, Format(SigDown(i), ""))
                Next
                grid = Nothing

                txtAnzLieferant.Text = CStr(3)
                ' The call sizes FlexLief to 4 rows and clears it before the example values are
                ' written; with 3 suppliers no default share is set.
                ML_LostFocus(Nothing, Nothing)
                FlexLief.SetData(1, 0, 4)
                FlexLief.SetData(1, 1, 0.899063)
                FlexLief.SetData(2, 0, 5)
                FlexLief.SetData(2, 1, 0.100832)
                FlexLief.SetData(3, 0, 6)
                FlexLief.SetData(3, 1, 0.000105)
                ' The identical-store inputs stay disabled while the example is active, and the
                ' Else branch re-enables them and makes FlexRetVerf read-only.
                grpIdentischeLager.Enabled = False
                EvRDown.Enabled = False
                SvRDown.Enabled = False
            Else
                FlexRetVerf.AllowEditing = False
                grpIdentischeLager.Enabled = True
                EvRDown.Enabled = True
                SvRDown.Enabled = True
            End If
        End Sub

    End Class
End Namespace
