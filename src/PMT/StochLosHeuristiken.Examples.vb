' Loads one of four built-in sample problems into the form. Each case sets the target and CV text
' boxes, an item count and a scale factor, and per-item base values, and derives each item's
' maximum stock from them. The method then clears and resizes the grids, writes a header row and
' one row per item into Fg3, and resets the replication controls and FgProt. IterationCount and
' ScaleFactor stay in the form after loading. The shared arrays integ, BaseValues and MaxStocks
' must accept indices up to the item count, which is 20 for example 2.
Imports System.Runtime.InteropServices.Marshal
Namespace PMT
Partial Public Class StochLosHeuristiken
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Number of items in the loaded example. It sets how many entries of BaseValues, MaxStocks and
    ''' integ are used (indices 1 to IterationCount) and how many data rows Fg3 gets.
    ''' </summary>
    Dim IterationCount As Integer
    ''' <summary>
    ''' Per-example multiplier that turns each base value into that item's maximum stock.
    ''' </summary>
    Dim ScaleFactor As Single

    Private Sub LoadExample(ByVal example As Integer)
        Dim row As Integer
        Dim rg As C1.Win.C1FlexGrid.CellRange

        ' Clearing integ and Buffer first keeps values left by a previously loaded, larger example
        ' from carrying into a smaller one. The arrays keep their length.
        Array.Clear(integ, 0, integ.Length)
        Array.Clear(Buffer, 0, Buffer.Length)
        TabControl1.SelectedIndex = 0

        Select Case example
            Case 1
                NPbox.Text = ""
                Betaziel.Text = Format(0.99, "")
                CVBox.Text = Format(0.3, "")
                IterationCount = 6
                ScaleFactor = 0.3
                IterationCount = 6
                BaseValues(1) = 100
                BaseValues(2) = 50
                BaseValues(3) = 80
                BaseValues(4) = 110
                BaseValues(5) = 130
                BaseValues(6) = 90
                ' Each item's maximum stock is its base value times ScaleFactor, e.g. 100 × 0.3 =
                ' 30 for item 1. Select Case has already evaluated example, so reusing it as the
                ' loop counter does not change the chosen case.
                For example = 1 To IterationCount
                    MaxStocks(example) = ScaleFactor * BaseValues(example)
                Next
                Sbox.Text = ""
                Hbox.Text = ""
            Case 2
                NPbox.Text = ""
                Betaziel.Text = Format(0.95, "")
                CVBox.Text = ""
                IterationCount = 20
                ScaleFactor = 0.1
                BaseValues(1) = 200
                BaseValues(2) = 50
                BaseValues(3) = 100
                BaseValues(4) = 300
                BaseValues(5) = 150
                BaseValues(6) = 200
                BaseValues(7) = 100
                BaseValues(8) = 50
                BaseValues(9) = 200
                BaseValues(10) = 50
                BaseValues(11) = 20
                BaseValues(12) = 10
                BaseValues(13) = 30
                BaseValues(14) = 70
                BaseValues(15) = 20
                BaseValues(16) = 150
                BaseValues(17) = 10
                BaseValues(18) = 150
                BaseValues(19) = 30
                BaseValues(20) = 80
                MaxStocks(1) = 60
                MaxStocks(2) = 15
                MaxStocks(3) = 30
                MaxStocks(4) = 90
                MaxStocks(5) = 45
                MaxStocks(6) = 60
                MaxStocks(7) = 30
                MaxStocks(8) = 15
                MaxStocks(9) = 60
                MaxStocks(10) = 45
                MaxStocks(11) = 6
                MaxStocks(12) = 3
                MaxStocks(13) = 9
                MaxStocks(14) = 21
                MaxStocks(15) = 6
                MaxStocks(16) = 45
                MaxStocks(17) = 3
                MaxStocks(18) = 45
                MaxStocks(19) = 9
                MaxStocks(20) = 24
                ' This loop runs after the literal MaxStocks assignments and replaces entries 1 to
                ' 20 with BaseValues × 0.1. Item 1 therefore ends at 200 × 0.1 = 20 and item 12 at
                ' 10 × 0.1 = 1.
                For example = 1 To IterationCount
                    MaxStocks(example) = BaseValues(example) * ScaleFactor
                Next
                Sbox.Text = ""
                Hbox.Text = ""
            Case 3
                NPbox.Text = ""
                Betaziel.Text = Format(0.99, "")
                CVBox.Text = Format(0.3, "")
                IterationCount = 6
                ScaleFactor = 0.2
                BaseValues(1) = 20
                BaseValues(2) = 80
                BaseValues(3) = 160
                BaseValues(4) = 85
                BaseValues(5) = 120
                BaseValues(6) = 100
                MaxStocks(1) = 4
                MaxStocks(2) = 16
                MaxStocks(3) = 32
                MaxStocks(4) = 17
                MaxStocks(5) = 24
                MaxStocks(6) = 20
                Sbox.Text = ""
                Hbox.Text = ""
                ' Item 1 becomes 20 × 0.2 = 4 and item 3 becomes 160 × 0.2 = 32, so the results
                ' equal the literal values assigned above.
                For example = 1 To IterationCount
                    MaxStocks(example) = BaseValues(example) * ScaleFactor
                Next
            Case 4
                NPbox.Text = ""
                Betaziel.Text = Format(0.95, "")
                CVBox.Text = Format(0.1, "")
                IterationCount = 6
                ScaleFactor = 0.1
                BaseValues(1) = 100
                BaseValues(2) = 120
                BaseValues(3) = 80
                BaseValues(4) = 110
                BaseValues(5) = 80
                BaseValues(6) = 40
                MaxStocks(1) = 20
                MaxStocks(2) = 80
                MaxStocks(3) = 160
                MaxStocks(4) = 85
                MaxStocks(5) = 120
                MaxStocks(6) = 100
                Sbox.Text = ""
                Hbox.Text = ""
                ' Entries are replaced with BaseValues × 0.1, so item 1 ends at 100 × 0.1 = 10 and
                ' item 6 at 40 × 0.1 = 4.
                For example = 1 To IterationCount
                    MaxStocks(example) = BaseValues(example) * ScaleFactor
                Next
        End Select

        ' The replication input is hidden and emptied on every load, whichever example is chosen.
        RepBox.Visible = False
        ReplikationenLabel.Visible = False
        RepBox.Text = ""

        Fg3.Clear()
        Fg3.Cols.Count = 11
        ' Row 0 is the header, so a six-item example gives seven rows and example 2 gives 21.
        Fg3.Rows.Count = IterationCount + 1
        Fg1.Clear()
        Fg1.Cols.Count = 8
        ' Fg1 gets the item count plus eleven rows, e.g. 17 rows for a six-item example.
        Fg1.Rows.Count = IterationCount + 11
        StatusLabel.Text = ""
        AutoSizeGridColumns(Nothing, Nothing)

        Fg3(0, DataColumn) = ""
        Fg3(0, LastRow) = ""
        Fg3(0, SummaryRow) = Localization.SharedState.ErrorText & ""
        Fg3(0, SummaryColumn) = Localization.SharedState.EmptyGridMessage
        Fg3(0, TitleRow) = ""
        Fg3(0, FooterRow) = Localization.SharedState.ErrorText & ""
        Fg3(0, CodeColumn) = ""
        Fg3(0, ShareColumn) = ""
        Fg3(0, DescriptionColumn) = ""
        Fg3(0, NoteRow) = ""
        Fg3(0, AmountColumn) = Localization.SharedState.Caption2

        ' Each item row shows its number, its base value, its derived maximum stock and an integ
        ' value that is first reset to zero.
        For row = 1 To IterationCount
            Fg3(row, DataColumn) = Format(row, "")
            Fg3(row, LastRow) = Format(BaseValues(row), "")
            Fg3(row, SummaryRow) = Format(MaxStocks(row), "")
            integ(row) = 0
            Fg3(row, SummaryColumn) = Format(integ(row), "")
        Next

        With CType(Fg3, C1.Win.C1FlexGrid.C1FlexGrid)
            ' The range spans the whole header row, from column 0 to the last of the 11 columns.
            rg = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            rg.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            rg.StyleNew.ForeColor = Color.Blue
        End With

        ' Setting the row count to zero empties FgProt.
        FgProt.Rows.Count = 0
    End Sub

    ''' <summary>
    ''' Loads example 1, with six items, a target of 0.99 and a scale factor of 0.3.
    ''' </summary>
    Private Sub OnExample1Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Beispiel1ToolStripMenuItem.Click
        LoadExample(1)
    End Sub
End Class
End Namespace
