' Sizes and centers the columns of three flex grids, and refreshes grid content when three numeric
' boxes are validated. FormatGrids gives column 0 a fixed 100-pixel width and shares the rest of
' the client width among at most ten data columns. RefreshGrids clears two grids inside a
' BeginUpdate/EndUpdate pair and reformats them. The Validated handlers clamp a box to its range,
' call PopulateGrid when the other boxes are in range, then call FormatGrids.
Namespace PMT
Partial Class ChartGridForm
    Inherits System.Windows.Forms.Form

    Private Sub FormatGrids(sender As Object, e As EventArgs)
        Dim col As Integer
        Dim wis As Integer
        Dim FL0, FL1, FL2 As C1.Win.C1FlexGrid.C1FlexGrid

        ' Exits when either count is zero, which also keeps wis below from being zero in a
        ' division.
        If ColumnCount = 0 Or SeriesCount = 0 Then Exit Sub

        ' With more than ten columns, widths are computed as if only ten shared the space, so the
        ' rest fall outside the client area; e.g. width 1100 and 25 columns gives (1100-100)/10 =
        ' 100 pixels each.
        wis = Math.Min(ColumnCount, 10)
        FL0 = DirectCast(Me.PreviewGrid, C1.Win.C1FlexGrid.C1FlexGrid)
        FL0.Cols(0).Width = 100
        For col = 1 To FL0.Cols.Count - 1
            ' CInt rounds the quotient, e.g. 1000/3 gives 333.
            FL0.Cols(col).Width = CInt((FL0.ClientSize.Width - 100) / wis)
        Next
        For col = 0 To FL0.Cols.Count - 1
            FL0.Cols(col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            FL0.Cols(col).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Next
        FL0 = Nothing

        ' FormatGrid2 is sized by SeriesCount, while the other two grids use ColumnCount.
        wis = Math.Min(SeriesCount, 10)
        FL1 = DirectCast(Me.FormatGrid2, C1.Win.C1FlexGrid.C1FlexGrid)
        FL1.Cols(0).Width = 100
        For col = 1 To FL1.Cols.Count - 1
            FL1.Cols(col).Width = CInt((FL1.ClientSize.Width - 100) / wis)
        Next
        For col = 0 To FL1.Cols.Count - 1
            FL1.Cols(col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            FL1.Cols(col).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Next
        FL1 = Nothing

        wis = Math.Min(ColumnCount, 10)
        FL2 = DirectCast(Me.ResultGrid, C1.Win.C1FlexGrid.C1FlexGrid)
        FL2.Cols(0).Width = 100
        For col = 1 To FL2.Cols.Count - 1
            FL2.Cols(col).Width = CInt((FL2.ClientSize.Width - 100) / wis)
        Next
        For col = 0 To FL2.Cols.Count - 1
            FL2.Cols(col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            FL2.Cols(col).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Next
        FL2 = Nothing
    End Sub

    Private Sub RefreshGrids(sender As Object, e As EventArgs)
        Me.PreviewGrid.BeginUpdate()
        Me.FormatGrid2.BeginUpdate()
        ' Only cell content is cleared, and ResultGrid is not cleared here.
        Me.PreviewGrid.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        Me.FormatGrid2.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        ' FormatGrids ignores its arguments, so Nothing is passed.
        FormatGrids(Nothing, Nothing)
        Me.PreviewGrid.EndUpdate()
        Me.FormatGrid2.EndUpdate()
    End Sub

    Private Sub OnYearBoxValidated(sender As Object, e As EventArgs) Handles YearBox.Validated
        ' Select Case True runs only the first true branch. Val returns 0 for non-numeric text, so
        ' such text also takes the lower-limit branch.
        Select Case True
            Case Val(Me.NJBox.Text) <= 0
                SetLowerLimit(Me.NJBox, 1, GetResourceObject(118256))
                Exit Sub
            ' The grid is repopulated only when NPBox and NTBox are within their upper limit of
            ' 20.
            Case Val(Me.NPBox.Text) <= 20 And Val(Me.NTBox.Text) <= 20
                PopulateGrid()
        End Select
        ' A second pass applies the upper limit of 10 to NJBox.
        Select Case True
            Case Val(Me.NJBox.Text) > 10
                SetUpperLimit(Me.NJBox, 10, GetResourceObject(118256))
                Exit Sub
            Case Val(Me.NPBox.Text) <= 20 And Val(Me.NTBox.Text) <= 20
                PopulateGrid()
        End Select
        ' Reached only when neither limit branch exited.
        FormatGrids(Nothing, Nothing)
    End Sub

    Private Sub OnNetPriceBoxValidated(sender As Object, e As EventArgs) Handles NetPriceBox.Validated
        ' Same pattern as above, with NPBox held between 1 and 20 and NJBox required to be at most
        ' 10.
        Select Case True
            Case Val(Me.NPBox.Text) <= 0
                SetLowerLimit(Me.NPBox, 1, GetResourceObject(2334))
                Exit Sub
            Case Val(Me.NTBox.Text) <= 20 And Val(Me.NJBox.Text) <= 10
                PopulateGrid()
        End Select
        Select Case True
            Case Val(Me.NPBox.Text) > 20
                SetUpperLimit(Me.NPBox, 20, GetResourceObject(2334))
                Exit Sub
            Case Val(Me.NTBox.Text) <= 20 And Val(Me.NJBox.Text) <= 10
                PopulateGrid()
        End Select
        FormatGrids(Nothing, Nothing)
    End Sub

    Private Sub OnNetTotalBoxValidated(sender As Object, e As EventArgs) Handles NetTotalBox.Validated
        ' Same pattern, with NTBox held between 1 and 20.
        Select Case True
            Case Val(Me.NTBox.Text) <= 0
                SetLowerLimit(Me.NTBox, 1, GetResourceObject(6828))
                Exit Sub
            Case Val(Me.NPBox.Text) <= 20 And Val(Me.NJBox.Text) <= 10
                PopulateGrid()
        End Select
        Select Case True
            Case Val(Me.NTBox.Text) > 20
                SetUpperLimit(Me.NTBox, 20, GetResourceObject(6828))
                Exit Sub
            Case Val(Me.NPBox.Text) <= 20 And Val(Me.NJBox.Text) <= 10
                PopulateGrid()
        End Select
        FormatGrids(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Every selection change in ResultGrid redraws the breakdown for the new range.
    ''' </summary>
    Private Sub HandleRangeChanged(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles ResultGrid.AfterSelChange
        ShowResultBreakdown(Nothing, Nothing)
    End Sub

End Class
End Namespace
