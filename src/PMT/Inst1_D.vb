' Collects a table of strictly rising points in grid column 0 and values in column 1 that must sum
' to 1, plus an item count and a multiplier, and evaluates a recursion over them. Key-press
' handlers filter numeric input, and the count boxes' Leave handlers resize the grid, reset List2
' and clear the chart. ValidateInputTable copies the grid into _samples and _lifetimeValues and
' sets the button caption and _finished. SolveRecursion reads those arrays with _columnCount, so
' the copy must run before it.
Namespace PMT
Partial Public Class Inst1
    Inherits System.Windows.Forms.Form

    Public Sub NumeinFG(ByVal sender As Object, e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)

        ErrorProvider1.SetError(fgProb.Editor, "")

        'Erlaubt werden nur Ziffern, Steuerzeichen und ein einziges Trennzeichen
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or _
            CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And fgProb.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1) Then
            ' Because And binds tighter than Or, the separator in Geometry.UiDefaults.DefaultValue
            ' is accepted only while the editor text lacks it; any other key, or a second
            ' separator, is swallowed here.
            ErrorProvider1.SetError(fgProb.Editor, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If

    End Sub

    Public Sub Numein(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' Same filter as NumeinFG for any text control wired to it; sender must be a Control, and
        ' sender.Text is resolved late-bound.
        ErrorProvider1.SetError(CType(sender, Control), "")

        'Zulässige Eingabetasten

        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or _
            CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And sender.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1) Then
            ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If

    End Sub

    Private Sub OnExitClick(ByVal sender As Object, ByVal e As EventArgs) Handles EndeToolStripMenuItem.Click

        Me.Close()

    End Sub

    Private Sub AutoSizeGridColumns(ByVal sender As Object, ByVal e As EventArgs) Handles List2.Resize

        Dim iG As C1.Win.C1FlexGrid.C1FlexGrid

        iG = List2

        ' Only column 0 is resized, to an equal share of the client width: a 600-pixel grid with 3
        ' columns gives it 200.
        iG.Cols(0).Width = CInt(iG.ClientSize.Width / iG.Cols.Count)

        iG = Nothing

    End Sub

    Private Sub OnMlTextBoxLeave(ByVal sender As Object, ByVal e As EventArgs) Handles MlTextBox.Leave

        ' An empty box reads as 0 and gets the message below.
        _itemCount = CInt(Val(MlTextBox.Text))

        ' Zero or negative counts fall back to 1 and keep focus in the box.
        If _itemCount <= 0 Then
            MsgBox("", MsgBoxStyle.Exclamation, Me.Text)
            _itemCount = 1
            MlTextBox.Text = Format(1)
            MlTextBox.Focus()
            Exit Sub
        End If

        ' Counts above 30 are reset to 10, and the rest of the handler is skipped.
        If _itemCount > 30 Then
            MsgBox("" & Format(30, ""), MsgBoxStyle.Exclamation, Me.Text)
            _itemCount = 10
            MlTextBox.Text = Format(10)
            MlTextBox.Focus()
            Exit Sub
        End If

        Button1.Text = "" & Localization.SharedState.CalculateCaption
        Button1.Enabled = True
        _finished = True

        ' Keeps only List2's header row, and gives fgProb a header row plus one row per item,
        ' matching the 1-based loops below.
        List2.Rows.Count = 1
        fgProb.Rows.Count = _itemCount + 1

        FlexChart1.Series.Clear()

    End Sub

    Private Sub OnNAggregateBoxLeave(ByVal sender As Object, ByVal e As EventArgs) Handles NAggregateBox.Leave

        ' An empty box, as left by the message below, reads as 0 and gets the message again.
        _columnCount = CInt(Val(NAggregateBox.Text))

        ' The chart below is cleared whether or not the count was valid.
        If _columnCount <= 0 Then
            MsgBox(Localization.SharedState.InvalidCountMessage, MsgBoxStyle.Critical, Me.Text)
            NAggregateBox.Text = ""
            NAggregateBox.Focus()
        End If

        FlexChart1.Series.Clear()

    End Sub

    Private Sub ValidateInputTable()

        Dim n As Integer
        Dim Summe, Fehler As Single

        ' A non-numeric count leaves the arrays, caption and _finished untouched.
        If Not IsNumeric(MlTextBox.Text) Then Exit Sub

        ToolStripStatusLabel1.Text = Nothing

        _itemCount = CInt(MlTextBox.Text)
        _finished = False

        Summe = 0

        For n = 1 To _itemCount
            ' A blank cell counts as 0, as in the shown sum, and meets the checks below as such.
            _samples(n) = If(IsNumeric(fgProb(n, 0)), CSng(fgProb(n, 0).ToString), 0)
            _lifetimeValues(n) = If(IsNumeric(fgProb(n, 1)), CSng(fgProb(n, 1).ToString), 0)
            Summe = Summe + _lifetimeValues(n)
        Next

        'Zeitpunkte müssen streng aufsteigend sein
        Fehler = 0

        ' Each point must exceed the one before it; equal neighbours count as an error too.
        For n = 2 To _itemCount
            If _samples(n) <= _samples(n - 1) Then Fehler = 1
        Next

        ' Rounds before comparing with 1. With a period as decimal separator, 0.99996 plus 0.00005
        ' gives 1.00001, whose first five characters, 1.000, read as 1.
        Summe = CSng(Strings.Left(Format(Summe + 0.00005), 5))

        ' Only a sum of 1 with rising points ends with the ready caption and _finished False; each
        ' error path shows a message, restores the calculate caption and sets _finished True.
        If Summe = 1 Then
            Button1.Text = "" & Localization.SharedState.ReadyCaption
            If Fehler = 1 Then
                MsgBox(Localization.SharedState.OrderErrorMessage & "", MsgBoxStyle.Critical, Me.Text)
                Button1.Text = "" & Localization.SharedState.CalculateCaption
                _finished = True
            Else
                Button1.Text = "" & Localization.SharedState.ReadyCaption
                _finished = False
            End If
        Else
            MsgBox(Localization.SharedState.SumErrorMessage & "" & Format(Summe, ""), MsgBoxStyle.Critical, Me.Text)
            Button1.Text = "" & Localization.SharedState.CalculateCaption
            _finished = True
        End If

    End Sub

    Private Sub OnExample1Click(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel1ToolStripMenuItem.Click

        FillPresetTable(1)

    End Sub

    Private Sub OnExample2Click(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel2ToolStripMenuItem.Click

        FillPresetTable(2)

    End Sub

    Private Sub OnExample3Click(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel3ToolStripMenuItem.Click

        FillPresetTable(3)

    End Sub

    Private Sub OnExample4Click(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel4ToolStripMenuItem.Click

        FillPresetTable(4)

    End Sub

    Public Sub Summeausgeben()
        Dim x As Integer
        Dim Summe As Single

        ' Writes no arrays; it only shows the column 1 total in txtSumD.
        For x = 1 To _itemCount

            ' An empty cell, as in rows just added by the count box, adds nothing.
            If IsNumeric(fgProb(x, 1)) Then Summe = Summe + CSng(fgProb(x, 1).ToString)

        Next

        txtSumD.Text = Format(Summe, "")

    End Sub

    Private Sub SolveRecursion(count As Integer)

        Dim n, m As Integer
        Dim Summe As Single

        For m = 1 To count

            Summe = 0

            For n = 1 To m           'Summenbildung

                Summe = Summe + _lifetimeValues(n)

            Next

            ' Result m is _columnCount times the sum of the first m values, plus each earlier
            ' value times an earlier result, so m must rise in order. With _columnCount 2 and
            ' values 0.5, 0.5, result 1 is 1 and result 2 is 2·1 + 0.5·1 = 2.5.
            _resultValues(m) = _columnCount * Summe

            For n = 1 To m - 1

                _resultValues(m) = _resultValues(m) + _lifetimeValues(n) * _resultValues(m - n)

            Next

        Next

    End Sub


End Class
End Namespace
