' Runs a step-by-step time-series decomposition in which each click of Button1 performs the next
' stage, and the button's own caption records which stage comes next. The stages read and chart
' the input, compute averages, ratios of values to Divisors, per-season means, season factors and
' normalized values, then a report, before the grid is reset for new data. The grid Ergeb collects
' each stage's column, and the factors pass between stages through
' Geometry.UiDefaults.SeasonFactors, so the stages must run in caption order.
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class ZeitReih
    Inherits Form
    ''' <summary>
    ''' Number of whole seasonal cycles, set from PointCount divided by WindowSize before the
    ''' averages are computed.
    ''' </summary>
    Dim PeriodCount As Integer
    Dim _inputStatus As Integer
    ''' <summary>
    ''' Writes row numbers and the raw series into the first two grid columns, centering every
    ''' column first.
    ''' </summary>
    Private Sub FillGrid()
        Dim a As Integer
        With Ergeb
            For a = 0 To Ergeb.Cols.Count - 1
                .Cols(a).TextAlign = TextAlignEnum.CenterCenter
                .Cols(a).TextAlignFixed = TextAlignEnum.CenterCenter
            Next a
            Ergeb(0, 0) = BoxInt(7742)
            Ergeb(0, 1) = BoxInt(199736)
            For a = 1 To PointCount
                Ergeb(a, 0) = Format(a, BoxInt(2254))
            Next a
            ' Capping the field here also limits every later loop that runs up to PointCount,
            ' although rows were already labelled up to the uncapped count.
            If PointCount > 1000 Then
                PointCount = 1000
            End If
            For a = 1 To PointCount
                Ergeb(a, 1) = Format(_seriesValues(a), BoxInt(5492))
            Next a
        End With
    End Sub
    Private Sub OnExample1Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Beispiel1ToolStripMenuItem.Click
        LoadExample(1)
    End Sub
    Private Sub OnExample2Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Beispiel2ToolStripMenuItem.Click
        LoadExample(2)
    End Sub
    Private Sub OnExample3Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Beispiel3ToolStripMenuItem.Click
        LoadExample(3)
    End Sub
    Private Sub OnCalculateClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim x As Integer
        Dim TxtGr, TxtSgn, TxtN, TxtBk As String
        Dim SumSgn As Single
        Dim sts As String
        Dim e_dy As C1.Win.C1FlexGrid.CellRange
        TxtGr = BoxInt(308978) & Localization.SharedState.TitleSuffix
        TxtSgn = BoxInt(308994) & Localization.SharedState.TitleSuffix
        TxtN = BoxInt(309012) & Localization.SharedState.TitleSuffix
        TxtBk = BoxInt(309026) & Localization.SharedState.TitleSuffix
        sts = Button1.Text
        ' The caption selects the stage, and each branch sets the next caption, so the label
        ' strings built here must stay identical to the ones they are compared against.
        If sts = BoxInt(5418) & Localization.SharedState.DetailTitle Then
            ReadInputData()
            If _dataError = -1 Then Exit Sub
            ' A series that splits into whole cycles gets the full path (-1); otherwise
            ' _selectedIndex 0 makes the averaging stage jump straight to the report caption,
            ' skipping ratios, means, factors and normalization.
            If PointCount Mod WindowSize = 0 Then
                _selectedIndex = -1
            Else
                MsgBox(Localization.SharedState.MessagePrefix & BoxInt(28152), MsgBoxStyle.Information, Me.Text)
                _selectedIndex = 0
            End If
            BuildSeriesChart()
            If _dataError = -1 Then Exit Sub
            Button1.Text = BoxInt(5418) & TxtGr
            SetControlState(ComboBox1, True)
        ElseIf sts = BoxInt(5418) & TxtGr Then
            ' CInt rounds to the nearest integer, with ties going to even, so 12 points in windows
            ' of 4 give 3 periods.
            PeriodCount = CInt(PointCount / WindowSize)
            ComputeAverages()
            BuildCombinedChart()
            If _selectedIndex = -1 Then
                Button1.Text = BoxInt(5418) & TxtBk
                SetControlState(ComboBox1, False)
            Else
                Button1.Text = BoxInt(5418) & BoxInt(201334)
            End If
        ElseIf sts = BoxInt(5418) & TxtBk Then
            Ergeb.BeginUpdate()
            ComputeRatios()
            Ergeb.EndUpdate()
            _selectedIndex = -1
            bild5()
            Button1.Text = BoxInt(5418) & TxtN
            SetControlState(ComboBox1, False)
        ElseIf sts = BoxInt(5418) & TxtN Then
            Ergeb.BeginUpdate()
            CalculateColumnMeans()
            Ergeb.EndUpdate()
            bild6()
            Button1.Text = BoxInt(5418) & TxtSgn
            Geometry.UiDefaults.Period = WindowSize
            SumSgn = 0
            For x = 1 To WindowSize
                SumSgn = SumSgn + Weights(x)
            Next x
            ' The factors are scaled to sum to WindowSize: weights 2, 2, 2, 2 sum to 8, so each
            ' factor becomes 4*2/8 = 1.
            For x = 1 To WindowSize
                DirectCast(Geometry.UiDefaults.SeasonFactors, Single())(x) = WindowSize * Weights(x) / SumSgn
            Next x
            ComboBox1.Items.Clear()
        ElseIf sts = BoxInt(5418) & TxtSgn Then
            Ergeb.BeginUpdate()
            ComputeNormalized()
            Ergeb.EndUpdate()
            bild2()
            Button1.Text = BoxInt(5418) & BoxInt(201334)
            _startIndex = 0
            ScrollOffset = -1
        ElseIf sts = BoxInt(5418) & BoxInt(201334) Then
            Ergeb.BeginUpdate()
            BuildReport()
            Ergeb.EndUpdate()
            If _selectedIndex = -1 Then
                bild3()
            Else
                bild4()
            End If
            Geometry.UiDefaults.ChartMinimum = AxisMinimum
            Geometry.UiDefaults.ChartAmplitude = Amplitude
            Button1.Text = BoxInt(5418) & Localization.SharedState.OverviewTitle
            _startIndex = 0
            NTBox.Enabled = True
            ScrollOffset = -1
            SetControlState(ComboBox1, True)
        ElseIf sts = BoxInt(5418) & Localization.SharedState.OverviewTitle Then
            With Ergeb
                .Clear()
                e_dy = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                e_dy.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                e_dy.StyleNew.ForeColor = Color.Blue
            End With
            FillGrid()
            ResetBuffers()
            SetControlState(ComboBox1, False)
            bild0()
            _startIndex = 0
            ScrollOffset = 0
            Button1.Text = BoxInt(5418) & Localization.SharedState.DetailTitle
        End If
        ' Runs after every stage, so the column formatting reflects whatever that stage wrote.
        FormatGridColumns(Nothing, Nothing)
    End Sub
    Private Sub ComputeNormalized()
        Dim j, Dr1 As Integer
        Ergeb(0, 5) = BoxInt(309042)
        For Dr1 = 1 To PointCount
            ' Maps each point to its 1-based season: with WindowSize 4, point 5 uses factor 1 and
            ' point 8 uses factor 4 rather than index 0.
            j = Dr1 Mod WindowSize
            If j = 0 Then
                j = WindowSize
            End If
            ExtraValues(Dr1) = _seriesValues(Dr1) / DirectCast(Geometry.UiDefaults.SeasonFactors, Single())(j)
            Ergeb(Dr1, 5) = Format(ExtraValues(Dr1), BoxInt(5492))
        Next Dr1
    End Sub
    Private Sub ComputeRatios()
        Dim Dr1 As Integer
        Ergeb(0, 3) = BoxInt(309058)
        ' Only points with half a window on each side get a ratio: WindowSize 4 and 12 points give
        ' rows 3 to 10.
        For Dr1 = CInt(WindowSize / 2 + 1) To CInt(PointCount - WindowSize / 2)
            SetGridRow(Ergeb, Dr1)
            AltValues(Dr1) = _seriesValues(Dr1) / Divisors(Dr1)
            Ergeb(Dr1, 3) = Format(AltValues(Dr1), BoxInt(6982))
        Next Dr1
    End Sub
End Class
End Namespace
