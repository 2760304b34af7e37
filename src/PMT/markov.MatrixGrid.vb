' Button1 works as a two-step toggle, and its caption is the only record of which step comes next.
' The first press calls FillGrid to show the state labels and transition probabilities in glsys,
' sets the ColumnSplitCount row of the transition matrix and one emission entry to 1, clears list2
' down to its header row and changes the caption. The second press resets the counters and calls
' SolveLinearSystem. It then calls PrintResults or ComputeChain, depending on chkUnendlich, and
' restores the first caption.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class markov
    Inherits Form

    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents glsys As C1FlexGrid
    Friend WithEvents list2 As C1FlexGrid
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel

    Dim zeilen1 As Integer


    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()

    End Sub


    Private Sub GenerateMatrix(sender As Object, e As EventArgs) Handles Button1.Click

        Dim i As Integer

        ' Both branches compare against the exact LookupItem texts, so changing either text or the
        ' suffix breaks the toggle.
        If Button1.Text = LookupItem(169742) Then

            FillGrid()

            ' The loop runs to ColumnSplitCount + 1, so _transitionMatrix needs at least that many
            ' columns.
            For i = 1 To ColumnSplitCount + 1
                _transitionMatrix(ColumnSplitCount, i) = 1
            Next

            EmissionMatrix(ColumnSplitCount, 1) = 1

            list2.Rows.Count = 1

            Button1.Text = LookupItem(5418) & Global.Localization.SharedState.CIFBuyNGQZZ

        ElseIf Button1.Text = LookupItem(5418) & Global.Localization.SharedState.CIFBuyNGQZZ Then

            ' These are set on every second press, so a later run does not inherit counter values
            ' left by an earlier one.
            _rowCount = 1
            _columnCount = 14
            zeilen1 = 1

            SolveLinearSystem()

            If chkUnendlich.Checked Then
                PrintResults()
            Else
                ComputeChain()
            End If

            Button1.Text = LookupItem(169742)

        End If

    End Sub


    Private Sub FillGrid()

        Dim i As Integer
        Dim j As Integer
        Dim maxCols As Integer
        Dim rng As CellRange

        ' The row count here is only temporary; after FillCells, rows and columns are resized to
        ' ColumnSplitCount + 1.
        glsys.Rows.Count = 15

        ' maxCols is how many 100-pixel columns fit in the form's width; a width of 850 gives 8.5,
        ' which truncates to 8.
        maxCols = CInt(Math.Truncate(Me.Width / 100))

        ' CInt throws if NPbox does not hold a number.
        RetryCount = CInt(NPbox.Text)

        glsys.BeginUpdate()

        FillCells(RetryCount)

        With glsys
            .Rows.Count = ColumnSplitCount + 1
            .Cols.Count = ColumnSplitCount + 1

            rng = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            rng.StyleNew.BackColor = Global.Helpers.FlexGridHelpers.AccentColor
            rng.StyleNew.ForeColor = Color.Blue

            rng = .GetCellRange(0, 0, .Rows.Count - 1, 0)
            rng.StyleNew.BackColor = Global.Helpers.FlexGridHelpers.AccentColor
            rng.StyleNew.ForeColor = Color.Blue
        End With

        With glsys
            .Cols(0).Width = 100

            ' Past maxCols states, each column gets the width left beside column 0 divided by
            ' maxCols. For example, (900 − 100) / 8 gives 100.
            If ColumnSplitCount > maxCols Then
                For i = 1 To .Cols.Count - 1
                    .Cols(i).Width = CInt((.ClientSize.Width - .Cols(0).Width) / maxCols)
                    .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                Next
            Else
                For i = 1 To .Cols.Count - 1
                    .Cols(i).Width = CInt((.ClientSize.Width - .Cols(0).Width) / ColumnSplitCount)
                Next
            End If

            For i = 0 To .Cols.Count - 1
                .Cols(i).TextAlign = TextAlignEnum.CenterCenter
            Next
        End With

        glsys(0, 0) = LookupItem(169942)

        For i = 1 To ColumnSplitCount
            If i <= ColumnSplitCount Then
                glsys(0, i) = _stateLabels(i)
            Else
                glsys(0, i) = ""
            End If
        Next

        For i = 1 To ColumnSplitCount
            If i <= ColumnSplitCount Then
                glsys(i, 0) = _stateLabels(i)
            Else
                glsys(i, 0) = ""
            End If
        Next

        For i = 1 To ColumnSplitCount
            For j = 1 To ColumnSplitCount
                ' Each probability is shown as text, using the format pattern from
                ' LookupItem(60084).
                glsys(i, j) = Format(_transitionMatrix(i, j), LookupItem(60084))
            Next
        Next

        glsys.EndUpdate()

    End Sub

End Class
End Namespace
