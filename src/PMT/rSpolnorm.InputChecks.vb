' Validates the supplier probability table before it is used: the count of rows in use comes from
' the ML text box and is stored in numWBZLieferant, which both checking routines share. pruefdaten
' copies the times and probabilities from fgProbL into ZeitLieferant and ProbLieferant and accepts
' them only if the probabilities sum to 1. ML_LostFocus keeps the count between 1 and 3 and clears
' the grid rows beyond it. Two small handlers empty list2 and pass focus on from Button1 to
' txtSumL.
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class rSpolnorm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns 0 when ML is numeric and rows 1 to the count sum to 1, else 1; only the sum failure
    ''' shows a message.
    ''' </summary>
    Private Function pruefdaten() As Integer
        Dim i As Integer
        Dim s1 As Single

        If IsNumeric(ML.Text) Then
            numWBZLieferant = CInt(ML.Text)
            SummeausgebenL()

            s1 = 0
            For i = 1 To numWBZLieferant
                ZeitLieferant(i) = fgProbL(i, 0)
                ProbLieferant(i) = CSng(CStr(fgProbL(i, 1)))

                s1 = s1 + ProbLieferant(i)
            Next

            ' The sum is rounded to three decimals before comparing, so Single rounding
            ' noise such as 1.0000001 or 0.99999994 becomes 1.000 and passes.
            s1 = CSng(Math.Round(s1, 3))
            If s1 = 1.0 Then
                pruefdaten = 0
            Else
                MsgBox("Die Summe der Wahrscheinlichkeiten für den Lieferanten muss 1 ergeben!", MsgBoxStyle.Critical, Me.Text)
                pruefdaten = 1
            End If
        Else
            pruefdaten = 1
        End If

    End Function

    Private Sub ML_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim flp2 As Integer
        ' flp2 is the upper limit for the count, so an entry of 5 is reset to 3.
        flp2 = 3
        Dim ZbZellbereich As CellRange

        ' CInt rounds, so 2.6 becomes 3; non-numeric text is treated as 0.
        numWBZLieferant = If(IsNumeric(ML.Text), CInt(ML.Text), 0)
        If numWBZLieferant < 1 Then
            MsgBox("Bitte die Spaltenbreite für den Lieferanten" & vbLf & "ganzzahlig mit 1 und größer angeben!", MsgBoxStyle.Critical, Me.Text)
            numWBZLieferant = 1
            ML.Text = Str(1)
            ML.SelectAll()
            Exit Sub
        Else
            If numWBZLieferant > flp2 Then
                MsgBox("Bitte die Spaltenbreite für den Lieferanten" & vbLf & "nur ganzzahlig angeben! Wert zwischen 1 u " & Format(flp2, ""), MsgBoxStyle.Critical, Me.Text)
                numWBZLieferant = flp2
                ML.Text = Str(flp2)
                ML.SelectAll()
                ' Both clamping branches leave here, before the extra grid rows are cleared.
                Exit Sub
            Else
                If numWBZLieferant = 1 Then
                    ' A single row must carry probability 1 for pruefdaten to pass.
                    fgProbL.SetData(1, 1, Format(1.0, ""))
                End If
            End If
        End If


        Try

            ' Clears columns 0 and 1 from the row after the count to the last row, so a count of 2
            ' clears row 3 onward.
            fgProbL.Select(numWBZLieferant + 1, 0, fgProbL.Rows.Count - 1, 1, False)
            ZbZellbereich = fgProbL.Selection
            ZbZellbereich.Clear(ClearFlags.Content)
        Catch ex As Exception

        End Try
    End Sub


    Private Sub ÖffnenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        list2.Rows.Count = 0
        ' The first column is stretched to the full client width of list2.
        list2.Cols(0).Width = list2.ClientSize.Width
    End Sub

    Private Sub Button1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            txtSumL.Focus()
        Catch ex As Exception

        End Try


    End Sub

End Class
End Namespace
