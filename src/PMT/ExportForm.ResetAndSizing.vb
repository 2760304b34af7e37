' Resets and lays out the form's FlexGrid tables and chart, and routes menu clicks to the routines
' that build examples and tables. AllesInit zeroes the _cubeValues1 array, empties the Daten and
' Konstanten grids back to 20 rows, removes every row of the List grids, and clears the chart
' series. AutoSizeColumns fits each grid's columns to its client width, then calls GozintoInit.
' TabKopf copies _lastHeight and _bounds into text boxes before calling DatenAufbau.
Option Explicit On
Option Strict On

Imports C1.Win.C1FlexGrid


Namespace PMT
Partial Public Class ExportForm
    Inherits Form

    ''' <summary>
    ''' TabKopf writes this value into PerBox as text.
    ''' </summary>
    Private _lastHeight As Integer

    Sub AllesInit()

        For i As Integer = 1 To 2
            For x As Integer = 1 To 6
                For z As Integer = 1 To 24
                    ' Only indices 1 to 2, 1 to 6 and 1 to 24 are reset, so any slot at index 0
                    ' keeps its old value.
                    _cubeValues1(i, x, z) = 0
                Next z
            Next x
        Next i
        ' Content is cleared first, then the row counts are set. The Daten and Konstanten grids
        ' end with 20 rows, while the List grids lose all their rows.
        Daten0.Clear(ClearFlags.Content)
        Daten1.Clear(ClearFlags.Content)
        Daten2.Clear(ClearFlags.Content)
        Konstanten0.Clear(ClearFlags.Content)
        Konstanten1.Clear(ClearFlags.Content)
        Konstanten2.Clear(ClearFlags.Content)
        List1.Rows.Count = 0
        List20.Rows.Count = 0
        List21.Rows.Count = 0
        Daten0.Rows.Count = 20
        Daten1.Rows.Count = 20
        Daten2.Rows.Count = 20
        Konstanten0.Rows.Count = 20
        Konstanten1.Rows.Count = 20
        Konstanten2.Rows.Count = 20
        FlexChart1.Series.Clear()
    End Sub

    Private Sub AutoSizeColumns(sender As Object, e As EventArgs)

        With Daten0
            For z As Integer = 0 To .Cols.Count - 1
                .Cols(z).TextAlign = TextAlignEnum.CenterCenter
                .Cols(z).TextAlignFixed = TextAlignEnum.CenterCenter
                ' Each column gets an equal share rounded by CInt. For example, a width of 500
                ' over 3 columns gives 166.67, which rounds to 167, so the columns together can
                ' differ from the client width by a few pixels.
                .Cols(z).Width = CInt(.ClientSize.Width / .Cols.Count)
            Next
            .EndUpdate()
        End With

        With Daten1
            For z As Integer = 0 To .Cols.Count - 1
                .Cols(z).TextAlign = TextAlignEnum.CenterCenter
                .Cols(z).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(z).Width = CInt(.ClientSize.Width / .Cols.Count)
            Next
            .EndUpdate()
        End With

        With Daten2
            For z As Integer = 0 To .Cols.Count - 1
                .Cols(z).TextAlign = TextAlignEnum.CenterCenter
                .Cols(z).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(z).Width = CInt(.ClientSize.Width / .Cols.Count)
            Next
            .EndUpdate()
        End With

        With Konstanten0
            ' A width of 0 keeps the first column of Konstanten0 and Konstanten1 out of view. The
            ' remaining three columns get an empty StarWidth.
            .Cols(0).Width = 0
            .Cols(1).StarWidth = ""
            .Cols(2).StarWidth = ""
            .Cols(3).StarWidth = ""
            .EndUpdate()
        End With

        With Konstanten1
            .Cols(0).Width = 0
            .Cols(1).StarWidth = ""
            .Cols(2).StarWidth = ""
            .Cols(3).StarWidth = ""
            .EndUpdate()
        End With

        With Konstanten2
            ' The first column takes 40 percent of the client width. For example, 500 pixels gives
            ' 200.
            .Cols(0).Width = CInt(.ClientSize.Width * 0.4)
            .Cols(1).StarWidth = ""
            .Cols(2).StarWidth = ""
            .Cols(3).StarWidth = ""
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(2).TextAlign = TextAlignEnum.CenterCenter
            .Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(3).TextAlign = TextAlignEnum.CenterCenter
            .Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
            .EndUpdate()
        End With

        With List1
            ' List1 fills its whole client width with its first column.
            .Cols(0).Width = .ClientSize.Width
            .EndUpdate()
        End With

        With List20
            For z As Integer = 0 To .Cols.Count - 1
                .Cols(z).Width = CInt(.ClientSize.Width / .Cols.Count)
                .Cols(z).TextAlign = TextAlignEnum.CenterCenter
                .Cols(z).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
            .EndUpdate()
        End With

        With List21
            For z As Integer = 0 To .Cols.Count - 1
                .Cols(z).Width = CInt(.ClientSize.Width / .Cols.Count)
                .Cols(z).TextAlign = TextAlignEnum.CenterCenter
                .Cols(z).TextAlignFixed = TextAlignEnum.CenterCenter
                .EndUpdate()
            Next
        End With

        ' Row heights are fitted across every row and column of both List grids, with 3 as the
        ' extra-space argument.
        List20.AutoSizeRows(0, 0, List20.Rows.Count - 1, List20.Cols.Count - 1, 3, AutoSizeFlags.None)
        List21.AutoSizeRows(0, 0, List21.Rows.Count - 1, List21.Cols.Count - 1, 3, AutoSizeFlags.None)
        ' Runs only after every grid has been sized.
        GozintoInit()
    End Sub

    ''' <summary>
    ''' Each of the four example menu items calls Beispiel with its own number, 1 to 4.
    ''' </summary>
    Private Sub OnExample1Click(sender As Object, e As EventArgs) Handles Beispiel1ToolStripMenuItem.Click
        Beispiel(1)
    End Sub

    Private Sub OnExample2Click(sender As Object, e As EventArgs) Handles Beispiel2ToolStripMenuItem.Click
        Beispiel(2)
    End Sub

    Private Sub OnExample3Click(sender As Object, e As EventArgs) Handles Beispiel3ToolStripMenuItem.Click
        Beispiel(3)
    End Sub

    Private Sub OnExample4Click(sender As Object, e As EventArgs) Handles Beispiel4ToolStripMenuItem.Click
        Beispiel(4)
    End Sub

    Sub TabKopf(Index As Integer)

        Dim menge As Integer = 0

        Select Case Index
            Case 1
            Case 2
            Case 3
            Case 4
        End Select
        ' Appending "" turns each number into text. The boxes are filled before DatenAufbau runs.
        PerBox.Text = _lastHeight & ""
        ProdBox.Text = _bounds(1) & ""
        ProdBox2.Text = _bounds(2) & ""
        DatenAufbau()
    End Sub

    ''' <summary>
    ''' The Optimieren menu item builds the table through TableauAufbau.
    ''' </summary>
    Private Sub BuildTable(sender As Object, e As EventArgs) Handles OptimierenToolStripMenuItem.Click
        TableauAufbau()
    End Sub


End Class
End Namespace
