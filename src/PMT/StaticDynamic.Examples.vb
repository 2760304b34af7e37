' Loads one of three built-in example data sets into the form when a menu item is clicked. Each
' click handler passes an example number to LoadExample. LoadExample clears the shared buffer,
' switches to the first tab, and fills the text boxes and the per-period arrays. It then resets
' the grids, chart and status text and writes a header row plus one row per period into Grid3. The
' arrays _baseValues, _scaledValues and _rowCounts are shared with the rest of the class and are
' indexed from 1 up to _periodCount.
Imports C1.Win.C1FlexGrid
Imports Localization
Imports Helpers

Namespace PMT
Partial Public Class StaticDynamic
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each menu handler only forwards its example number, so adding an example needs a handler
    ''' here and a matching Case in LoadExample.
    ''' </summary>
    Private Sub OnExample1Click(sender As Object, e As EventArgs) Handles Beispiel1ToolStripMenuItem.Click
        LoadExample(1)
    End Sub

    Private Sub OnExample2Click(sender As Object, e As EventArgs) Handles Beispiel2ToolStripMenuItem.Click
        LoadExample(2)
    End Sub

    Private Sub OnExample3Click(sender As Object, e As EventArgs) Handles Beispiel3ToolStripMenuItem.Click
        LoadExample(3)
    End Sub

    ''' <summary>
    ''' A tOption outside 1 to 3 matches no Case, so the period count and arrays keep their previous
    ''' values while the grids are still rebuilt from them.
    ''' </summary>
    Private Sub LoadExample(tOption As Integer)
        Dim i As Integer
        Dim sel As CellRange

        ' Zeroes every element of _buffer without changing its length, so results from an earlier
        ' run do not carry over.
        Array.Clear(_buffer, 0, _buffer.Length)
        TabControl1.SelectedIndex = 0

        Select Case tOption
            Case 1
                NPBox.Text = LookupResource(31782)
                ' Numbers are shown through a format string taken from the resources, so the
                ' displayed text follows the localized format.
                BetaTarget.Text = Format(0.95, LookupResource(5492))
                CvBox.Text = Format(0.3, LookupResource(5492))
                _periodCount = 6
                _minimumStock = 0.3
                _periodCount = 6
                _baseValues(1) = 100
                _baseValues(2) = 50
                _baseValues(3) = 80
                _baseValues(4) = 110
                _baseValues(5) = 130
                _baseValues(6) = 90
                ' tOption is reused as the loop counter, which is harmless because the Case has
                ' already been chosen; period 1 gives 0.3 * 100 = 30.
                For tOption = 1 To _periodCount
                    _scaledValues(tOption) = _minimumStock * _baseValues(tOption)
                Next
                SBox.Text = LookupResource(50762)
                HBox.Text = LookupResource(28086)

            Case 2
                NPBox.Text = LookupResource(2200)
                BetaTarget.Text = Format(0.95, LookupResource(5492))
                CvBox.Text = Format(0.3, LookupResource(5492))
                _periodCount = 10
                _minimumStock = 0.3
                _baseValues(1) = 200
                _baseValues(2) = 50
                _baseValues(3) = 100
                _baseValues(4) = 300
                _baseValues(5) = 150
                _baseValues(6) = 200
                _baseValues(7) = 100
                _baseValues(8) = 50
                _baseValues(9) = 200
                _baseValues(10) = 150
                ' These fixed values equal 0.3 times the base values, for example 0.3 * 200 = 60
                ' and 0.3 * 50 = 15, which matches the loop in example 1.
                _scaledValues(1) = 60
                _scaledValues(2) = 15
                _scaledValues(3) = 30
                _scaledValues(4) = 90
                _scaledValues(5) = 45
                _scaledValues(6) = 60
                _scaledValues(7) = 30
                _scaledValues(8) = 15
                _scaledValues(9) = 60
                _scaledValues(10) = 45
                SBox.Text = LookupResource(288738)
                HBox.Text = LookupResource(28086)

            Case 3
                NPBox.Text = LookupResource(2200)
                ' Example 3 uses the same series as example 2 and differs only in this beta target
                ' and the SBox text.
                BetaTarget.Text = Format(0.6, LookupResource(5492))
                CvBox.Text = Format(0.3, LookupResource(5492))
                _periodCount = 10
                _minimumStock = 0.3
                _baseValues(1) = 200
                _baseValues(2) = 50
                _baseValues(3) = 100
                _baseValues(4) = 300
                _baseValues(5) = 150
                _baseValues(6) = 200
                _baseValues(7) = 100
                _baseValues(8) = 50
                _baseValues(9) = 200
                _baseValues(10) = 150
                _scaledValues(1) = 60
                _scaledValues(2) = 15
                _scaledValues(3) = 30
                _scaledValues(4) = 90
                _scaledValues(5) = 45
                _scaledValues(6) = 60
                _scaledValues(7) = 30
                _scaledValues(8) = 15
                _scaledValues(9) = 60
                _scaledValues(10) = 45
                SBox.Text = LookupResource(119426)
                HBox.Text = LookupResource(28086)
        End Select

        ' Hides the replication input and resets its text, so a later run starts without
        ' replications shown.
        RepBox.Visible = False
        ReplicationLabel.Visible = False
        RepBox.Text = LookupResource(76324)

        Grid1.Clear()
        Grid1.Cols.Count = 7
        Grid1.Rows.Count = _periodCount + 10
        ToolStripStatusLabel1.Text = ""

        Grid3.Clear()
        Grid3.Cols.Count = 11
        Grid3.Rows.Count = 10 * _periodCount + 10

        FlexChart1.Series.Clear()
        DistributeColumnWidths(Nothing, Nothing)
        ToolStripStatusLabel1.Text = Nothing

        ' This second resize determines Grid3's final size: one header row plus one row per
        ' period, for example 7 rows in example 1.
        Grid3.Clear()
        Grid3.Cols.Count = 11
        Grid3.Rows.Count = _periodCount + 1

        Grid1.Clear()
        Grid1.Cols.Count = 7
        Grid1.Rows.Count = _periodCount + 10

        ProtocolGrid.Clear()
        ' ProtocolGrid is made square at one more than the period count in each direction, for
        ' example 11 by 11 in examples 2 and 3.
        ProtocolGrid.Cols.Count = _periodCount + 1
        ProtocolGrid.Rows.Count = _periodCount + 1
        ToolStripStatusLabel1.Text = Nothing
        DistributeColumnWidths(Nothing, Nothing)

        'Header row
        Grid3(0, 0) = LookupResource(7742)
        Grid3(0, 1) = LookupResource(288750)
        Grid3(0, 2) = SharedState.ErrorText & LookupResource(288768)
        Grid3(0, 3) = SharedState.EmptyGridMessage
        Grid3(0, 4) = LookupResource(288784)
        Grid3(0, 5) = SharedState.ErrorText & LookupResource(288802)
        Grid3(0, 6) = LookupResource(288818)
        Grid3(0, 7) = LookupResource(288830)
        Grid3(0, 8) = LookupResource(288850)
        Grid3(0, 9) = LookupResource(288868)
        Grid3(0, 10) = SharedState.Caption2

        'One row per period
        For i = 1 To _periodCount
            Grid3(i, 0) = Format(i, LookupResource(2254))
            Grid3(i, 1) = Format(_baseValues(i), LookupResource(2254))
            Grid3(i, 2) = Format(_scaledValues(i), LookupResource(288880))
            ' _rowCounts is not set in this method, so column 3 shows whatever the array already
            ' holds.
            Grid3(i, 3) = Format(_rowCounts(i), LookupResource(2254))
        Next

        With Grid3
            ' Selects all of header row 0 across every column so that the whole header gets the
            ' accent style.
            sel = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            sel.StyleNew.BackColor = FlexGridHelpers.AccentColor
            sel.StyleNew.ForeColor = Color.Blue
        End With

    End Sub

End Class
End Namespace
