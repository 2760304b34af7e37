' Sizes three grids from three typed-in counts, multiplies two matrices and plots the product as a
' column chart. PopulateGrid reads the counts, caps them and shapes PreviewGrid (series by
' columns), FormatGrid2 (rows by series) and ResultGrid (rows by columns), each with a label row
' and column at index 0. BuildChart later uses the same SeriesCount, ColumnCount and RowCount
' fields to form ResultMatrix = LeftMatrix × _matrixValues, writes it into ResultGrid, and draws
' one column series per result row. So PopulateGrid must run before BuildChart. The Numein
' handlers limit typing to digits, control keys and a single DefaultValue character.
Namespace PMT
Partial Public Class ChartGridForm
    Inherits System.Windows.Forms.Form

    Public Sub Numein(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ErrorProvider1.SetError(CType(sender, Control), "")
        ' And binds tighter than Or, so a key passes if it is a digit, a control key, or
        ' DefaultValue when the named lookup on sender returns -1 for it. Because Or does not
        ' short-circuit, the CallByName chain runs on every key press.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Geometry.UiDefaults.DefaultValue And CallByName(CallByName(sender, GetResourceObject(2510), CallType.Get), GetResourceObject(2522), CallType.Method, Geometry.UiDefaults.DefaultValue) = -1) Then
            ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    Public Sub NumeinFG(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        ErrorProvider1.SetError(PreviewGrid.Editor, "")
        ' Same rule as Numein, but the existing text is read straight from the grid editor, so a
        ' second DefaultValue character is refused.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Geometry.UiDefaults.DefaultValue And PreviewGrid.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1) Then
            ErrorProvider1.SetError(PreviewGrid.Editor, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    Public Sub NumeinFGJ(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        ErrorProvider1.SetError(FormatGrid2.Editor, "")
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Geometry.UiDefaults.DefaultValue And FormatGrid2.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1) Then
            ErrorProvider1.SetError(FormatGrid2.Editor, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    Private Sub PopulateGrid()
        Dim i As Integer

        PreviewGrid.EndUpdate()
        FormatGrid2.EndUpdate()
        ResultGrid.EndUpdate()

        ' CInt throws if a box holds text that cannot convert to a number.
        SeriesCount = CInt(NPBox.Text)
        ColumnCount = CInt(NTBox.Text)
        RowCount = CInt(NJBox.Text)

        ' Caps each count, e.g. 25 typed in NPBox becomes 20; RowCount is capped at 10.
        If SeriesCount > 20 Then
            SeriesCount = 20
        End If
        If ColumnCount > 20 Then
            ColumnCount = 20
        End If
        If RowCount > 10 Then
            RowCount = 10
        End If

        ' The +1 reserves index 0 for labels, so data cells run 1..n, matching the 1-based loops
        ' here and in BuildChart.
        PreviewGrid.Rows.Count = SeriesCount + 1
        PreviewGrid.Cols.Count = ColumnCount + 1
        FormatGrid2.Rows.Count = RowCount + 1
        FormatGrid2.Cols.Count = SeriesCount + 1
        ResultGrid.Rows.Count = RowCount + 1
        ResultGrid.Cols.Count = ColumnCount + 1

        FormatGrids(Nothing, Nothing)

        PreviewGrid(0, 0) = GetResourceObject(118172)
        For i = 1 To ColumnCount
            PreviewGrid(0, i) = GetResourceObject(6338) & Format(i, GetResourceObject(2254))
        Next
        For i = 1 To SeriesCount
            PreviewGrid(i, 0) = GetResourceObject(118188) & Format(i, GetResourceObject(2254))
        Next

        FormatGrid2(0, 0) = GetResourceObject(118196)
        For i = 1 To SeriesCount
            FormatGrid2(0, i) = GetResourceObject(118188) & Format(i, GetResourceObject(2254))
        Next
        For i = 1 To RowCount
            FormatGrid2(i, 0) = GetResourceObject(118212) & Format(i, GetResourceObject(2254))
        Next

        ResultGrid(0, 0) = GetResourceObject(118220)
        For i = 1 To ColumnCount
            ResultGrid(0, i) = GetResourceObject(6338) & Format(i, GetResourceObject(2254))
        Next
        For i = 1 To RowCount
            ResultGrid(i, 0) = GetResourceObject(118212) & Format(i, GetResourceObject(2254))
        Next

        PreviewGrid.EndUpdate()
        FormatGrid2.EndUpdate()
        ResultGrid.EndUpdate()
    End Sub

    Private Sub BuildChart(ByVal FC As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim s1 As C1.Win.Chart.Series
        Dim xv() As Double
        Dim xv1() As Double

        PreviewGrid.BeginUpdate()
        FormatGrid2.BeginUpdate()
        ResultGrid.BeginUpdate()
        ' Cuts ItemGrid down to a single row before the new result is built.
        ItemGrid.Rows.Count = 1

        ' Standard product: with SeriesCount = 2, ResultMatrix(1,1) =
        ' LeftMatrix(1,1)*_matrixValues(1,1) + LeftMatrix(1,2)*_matrixValues(2,1). LeftMatrix must
        ' span RowCount × SeriesCount and _matrixValues SeriesCount × ColumnCount.
        For i = 1 To RowCount
            For j = 1 To ColumnCount
                ' Reset first, because the inner loop adds to the cell and a value from an earlier
                ' click would otherwise carry over.
                ResultMatrix(i, j) = 0
                For k = 1 To SeriesCount
                    ResultMatrix(i, j) = ResultMatrix(i, j) + LeftMatrix(i, k) * _matrixValues(k, j)
                Next
            Next
        Next

        For i = 1 To RowCount
            For j = 1 To ColumnCount
                ResultGrid(i, j) = Format(ResultMatrix(i, j), GetResourceObject(2440))
            Next
        Next

        PreviewGrid.EndUpdate()
        FormatGrid2.EndUpdate()
        ResultGrid.EndUpdate()

        With Me.FlexChart1
            .BeginUpdate()
            ' Clearing first stops series from piling up when the button is clicked again.
            .Series.Clear()

            For i = 1 To RowCount
                s1 = New C1.Win.Chart.Series
                ' ReDim takes the upper bound, so each array gets ColumnCount slots, indexed
                ' 0..ColumnCount-1.
                ReDim xv(ColumnCount - 1)
                ReDim xv1(ColumnCount - 1)
                For j = 1 To ColumnCount
                    ' X positions are the column numbers 1..ColumnCount, which line up with
                    ' MajorUnit = 1 on the X axis.
                    xv(j - 1) = j
                    xv1(j - 1) = ResultMatrix(i, j)
                Next
                With s1
                    .ChartType = C1.Chart.ChartType.Column
                    .SetData(xv, xv1)
                    .Name = GetResourceObject(118236) & i.ToString
                End With
                .Series.Add(s1)
            Next

            .Header.Content = Localization.SharedState.ChartHeader
            .ContextMenuStrip = Me.ContextMenuStrip2
            .Margin = New System.Windows.Forms.Padding(50)
            .Legend.Position = C1.Chart.Position.Right

            With .AxisX
                .Title = Localization.SharedState.AxisXTitle
                .Format = GetResourceObject(2254)
                .AxisLine = True
                .MajorUnit = 1
                .MajorGrid = True
            End With

            With .AxisY
                .Title = Localization.SharedState.AxisYTitle
                .Format = GetResourceObject(6572)
                .AxisLine = True
                .LabelAlignment = C1.Chart.AxisLabelAlignment.Center
            End With

            .EndUpdate()
        End With
    End Sub

End Class
End Namespace
