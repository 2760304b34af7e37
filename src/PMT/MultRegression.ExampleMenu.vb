' Lays out the result grid Ergeb and the smaller grid List2 for a regression with a chosen number
' of observations and predictors, and sends each of the three example menu entries to LoadExample.
' FormatGridColumns reads the two text boxes into _rowCount and PredictorCount and sizes both
' grids from them. It then fills the Y column from _yValues and the predictor columns from
' _coefficientMatrix, and applies the menu-driven column visibility. ResizeColumnsToFit runs when
' the form is first shown and again each time FormatGridColumns changes the column counts.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class MultRegression
    Inherits System.Windows.Forms.Form

    Dim dblPredictY As Double()

#Region "-- custom function"
    ''' <summary>
    ''' Counts the characters after the first "T" if the text has one, otherwise after the first
    ''' "D"; text with neither gives 0. For "xDab" the D is at index 1, so 4 - 1 - 1 = 2; for "DxT"
    ''' the T wins, giving 3 - 2 - 1 = 0.
    ''' </summary>
    Private Function ComputeSpanLength(ByVal m As String) As Integer
        Dim trend As Integer
        Dim pattern As String

        pattern = "D"
        If m.Contains("D") Or m.Contains("T") Then
            If m.Contains("T") Then
                pattern = "T"
            End If
            trend = m.Length - m.IndexOf(pattern) - 1
        Else
            trend = 0
        End If

        Return trend
    End Function
#End Region

    Private Sub FormatGridColumns()
        Dim i As Integer
        Dim j As Integer
        Dim fmtColumn As Column
        Dim varColumn As Column
        Dim headerRange As CellRange

        ' A non-numeric observation count empties the box and falls back to 10 rows.
        If IsNumeric(TbBeobachtungen.Text) Then
            _rowCount = CInt(TbBeobachtungen.Text)
        Else
            TbBeobachtungen.Text = ""
            _rowCount = 10
        End If

        If IsNumeric(TbUnabVariablen.Text) Then
            PredictorCount = CInt(TbUnabVariablen.Text)
        Else
            ' The box shows the default, as the column counts below and later steps read the box.
            TbUnabVariablen.Text = "2"
            PredictorCount = 2
        End If

        ' One label column, one Y column, one column per predictor, two further columns and three
        ' trailing columns that the residual menu toggles; with 2 predictors that makes 9 columns,
        ' the trailing ones at indexes 6 to 8.
        Ergeb.Cols.Count = 2 + CInt(TbUnabVariablen.Text) + 1 + 1 + 3
        Ergeb.Rows.Count = _rowCount + 1
        List2.Cols.Count = 1 + CInt(TbUnabVariablen.Text)
        ' Widths are recomputed here because both column counts have just changed.
        ResizeColumnsToFit(Nothing, Nothing)

        ' Only cell content is cleared, so styles from earlier runs stay in place.
        Ergeb.Clear(ClearFlags.Content)
        Ergeb(0, 0) = ""
        Ergeb(0, 1) = ""

        For i = 1 To _rowCount
            Ergeb(i, 0) = Format(i, "")
        Next

        ' The cap comes after the grid has been sized and labelled, so with 2500 observations all
        ' 2500 rows get a number but only rows 1 to 2000 receive Y and predictor values.
        If _rowCount > 2000 Then
            _rowCount = 2000
        End If

        For i = 1 To _rowCount
            fmtColumn = Ergeb.Cols(1)
            fmtColumn.Format = ""
            Select Case _columnIndexes(0)
                Case 1
                    fmtColumn.Format = ""
                Case 4
                    fmtColumn.Format = ""
                Case 8
                    fmtColumn.Format = ""
                Case 3
                    fmtColumn.Format = ""
                Case 2
                    fmtColumn.Format = ""
                Case 7
                    fmtColumn.Format = ""
                Case 0
                    fmtColumn.Format = ""
                Case 5
                    fmtColumn.Format = ""
                Case 6
                    fmtColumn.Format = ""
                Case Else
                    fmtColumn.Format = ""
            End Select
            ' _yValues and _coefficientMatrix are read from index 1, so they must reach index
            ' _rowCount and PredictorCount.
            Ergeb(i, 1) = _yValues(i)
        Next

        Ergeb.Row = 0
        ' Predictor headers go in columns 2 to PredictorCount + 1, matching the data written
        ' below.
        For i = 1 To PredictorCount
            Ergeb(0, i + 1) = "" & Format(i, "") & ""
        Next

        For i = 1 To _rowCount
            For j = 1 To PredictorCount
                varColumn = Ergeb.Cols(j + 1)
                varColumn.Format = ""
                Select Case _columnIndexes(j)
                    Case 0
                        varColumn.Format = ""
                    Case 1
                        varColumn.Format = ""
                    Case 2
                        varColumn.Format = ""
                    Case 3
                        varColumn.Format = ""
                    Case 4
                        varColumn.Format = ""
                    Case 5
                        varColumn.Format = ""
                    Case 6
                        varColumn.Format = ""
                    Case 7
                        varColumn.Format = ""
                    Case 8
                        varColumn.Format = ""
                    Case Else
                        varColumn.Format = ""
                End Select
                ' Predictor j lands in grid column j + 1 because columns 0 and 1 hold the row
                ' label and Y.
                Ergeb(i, j + 1) = _coefficientMatrix(i, j)
            Next
        Next

        For j = 1 To PredictorCount
            ' Every predictor header cell starts with its check box set.
            Ergeb.SetCellCheck(0, j + 1, CheckEnum.Checked)
        Next

        For i = 2 To PredictorCount + 1
            Ergeb.Cols(i).Visible = Not XvariablenVerbergenToolStripMenuItem1.Checked
        Next

        ' The last three columns follow the residual menu item; with 9 columns these are indexes
        ' 6, 7 and 8.
        For i = Ergeb.Cols.Count - 3 To Ergeb.Cols.Count - 1
            Ergeb.Cols(i).Visible = ResiduenToolStripMenuItem.Checked
        Next

        With Ergeb
            headerRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            headerRange.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            headerRange.StyleNew.ForeColor = Color.Blue
        End With
    End Sub

    ''' <summary>
    ''' Each example entry only passes its number to LoadExample.
    ''' </summary>
    Private Sub OnExample1Click(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel1ToolStripMenuItem.Click
        LoadExample(1)
    End Sub

    Private Sub OnExample2Click(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel2ToolStripMenuItem.Click
        LoadExample(2)
    End Sub

    Private Sub OnExample3Click(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel3ToolStripMenuItem.Click
        LoadExample(3)
    End Sub

    Private Sub ResizeColumnsToFit(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Dim i As Integer
        Dim visibleCols As Integer

        ' At most 10 data columns share the width left after the fixed 160-pixel label column, so
        ' any further columns lie past the visible area. With a client width of 960 and 9 columns,
        ' visibleCols is 8 and each data column gets (960 - 160) / 8 = 100 pixels.
        If Ergeb.Cols.Count - 1 > 10 Then
            visibleCols = 10
        Else
            visibleCols = Ergeb.Cols.Count - 1
        End If

        Ergeb.Cols(0).Width = 160
        Ergeb.Cols(0).TextAlign = TextAlignEnum.CenterCenter
        Ergeb.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        For i = 1 To Ergeb.Cols.Count - 1
            Ergeb.Cols(i).Width = CInt((Ergeb.ClientSize.Width - 160) / visibleCols)
            Ergeb.Cols(i).TextAlign = TextAlignEnum.CenterCenter
            Ergeb.Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
        Next

        ' List2 divides its width among at most 6 data columns, by the same rule as Ergeb.
        If List2.Cols.Count - 1 > 6 Then
            visibleCols = 6
        Else
            visibleCols = List2.Cols.Count - 1
        End If

        List2.Cols(0).Width = 160
        List2.Cols(0).TextAlign = TextAlignEnum.CenterCenter
        List2.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        For i = 1 To List2.Cols.Count - 1
            List2.Cols(i).Width = CInt((List2.ClientSize.Width - 160) / visibleCols)
            List2.Cols(i).TextAlign = TextAlignEnum.CenterCenter
            List2.Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
        Next
    End Sub

End Class

End Namespace
