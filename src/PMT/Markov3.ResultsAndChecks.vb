' Computes the results of a state model, lists them in List2, charts two of the sums, and rebuilds
' the model whenever an input box loses focus. CalculateTransitions fills the RowValues and
' ColumnValues slots, and BuildChart reads RowValues(2) and RowValues(3), so the chart shows
' whatever the last calculation left there. Each input handler checks its text and stores the
' value in a form field. It then calls InitializeModel, clears Glsys content, cuts List2 back to
' one row and resets Button1's caption, so no earlier result stays on screen beside new inputs.
Imports C1.Chart
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart

Namespace PMT
    Partial Public Class Markov3
        Inherits Form


        ''' <summary>
        ''' Writes a header, then one List2 line per state with its index, label and initial
        ''' probability. It follows with the column sums, the row sums, and a final result scaled by
        ''' Scale.
        ''' </summary>
        Private Sub CalculateTransitions()
            Dim a, b As Integer
            Dim e, g As Object
            List2.AddItem(GetObjectFromId(70540) & ResourceKeys.CellText.HeaderText & GetObjectFromId(59340))
            For a = 1 To StateCount
                List2.AddItem(Format(a, GetObjectFromId(2254)) & GetObjectFromId(171148) & Labels(a) & GetObjectFromId(169958) & Format(InitialProbabilities(a, 1), GetObjectFromId(31726)))
            Next
            ' The sums use slots 1 to 3, so RowValues and ColumnValues need an upper bound of at
            ' least 3. Labels, StatePairs and InitialProbabilities need rows up to StateCount.
            RowValues(1) = 1
            RowValues(2) = 0
            RowValues(3) = 0
            ColumnValues(1) = 0
            ColumnValues(2) = 0
            ColumnValues(3) = 0
            ' Conditions one and three never both hold for a state, because its first component
            ' cannot equal both GridRows + 2 and GridRows + 1. For example, with GridRows 1 and
            ' ColumnCount 0, a state (3, 1) adds to ColumnValues(1) only, and a state (2, 2) adds
            ' to both ColumnValues(1) and ColumnValues(2).
            For a = 1 To StateCount
                If StatePairs(a, 1) = GridRows + 2 Then
                    ColumnValues(1) = ColumnValues(1) + InitialProbabilities(a, 1)
                End If
                If StatePairs(a, 2) = ColumnCount + 2 Then
                    ColumnValues(2) = ColumnValues(2) + InitialProbabilities(a, 1)
                End If
                If StatePairs(a, 1) = GridRows + 1 And StatePairs(a, 2) = ColumnCount + 2 Then
                    ColumnValues(1) = ColumnValues(1) + InitialProbabilities(a, 1)
                End If
                ' Each component is weighted by the state's probability. States (0, 1) at 0.25 and
                ' (2, 3) at 0.75 give RowValues(2) = 1.5 and RowValues(3) = 2.5.
                RowValues(2) = RowValues(2) + StatePairs(a, 1) * InitialProbabilities(a, 1)
                RowValues(3) = RowValues(3) + StatePairs(a, 2) * InitialProbabilities(a, 1)
            Next
            List2.AddItem(ResourceKeys.CellText.ColumnSummaryText & GetObjectFromId(2656))
            List2.AddItem(GetObjectFromId(171162) & Format(ColumnValues(1), GetObjectFromId(31726)))
            List2.AddItem(GetObjectFromId(171192) & Format(ColumnValues(2), GetObjectFromId(31726)))
            List2.AddItem(ResourceKeys.CellText.RowSummaryText & GetObjectFromId(2656))
            List2.AddItem(GetObjectFromId(171192) & Format(RowValues(2), GetObjectFromId(31726)))
            List2.AddItem(GetObjectFromId(171222) & Format(RowValues(3), GetObjectFromId(31726)))
            e = 0
            ' The loop runs SelectedIndex + 2 times, from 0 to SelectedIndex + 1. With
            ' SelectedIndex 1 it adds three probabilities, each at the row that FindStatePair
            ' returns.
            For a = 0 To SelectedIndex + 1
                b = FindStatePair(a, 0)
                e = e + InitialProbabilities(b, 1)
            Next
            ' Scale multiplies the probability left over after e. With Scale 10 and e 0.8, g is 2.
            g = Scale * (1 - e)
            List2.AddItem(ResourceKeys.CellText.ResultText & GetObjectFromId(170108) & Format(g, GetObjectFromId(6982)))
        End Sub

        ''' <summary>
        ''' Draws one column series with two bars: at x = 2 with height RowValues(2), and at x = 3
        ''' with height RowValues(3).
        ''' </summary>
        Private Sub BuildChart(ByVal index As Integer)
            Dim b As Single
            b = RowValues(1)
            If RowValues(2) > b Then
                b = RowValues(2)
            End If
            If RowValues(3) > b Then
                b = RowValues(3)
            End If
            With FlexChart1
                ' Clearing the series list makes each call replace the bars instead of stacking a
                ' new series on the old one. BeginUpdate and EndUpdate group the changes into a
                ' single redraw.
                .BeginUpdate()
                .Series.Clear()
                Dim sr As New Series()
                Dim i(1) As Double
                Dim j(1) As Double
                i(0) = 2
                j(0) = RowValues(2)
                i(1) = 3
                j(1) = RowValues(3)
                With sr
                    .ChartType = C1.Chart.ChartType.Column
                    .SetData(i, j)
                    .Style.StrokeColor = Color.OrangeRed
                    .Style.FillColor = Color.OrangeRed
                End With
                .Series.Add(sr)
                .ContextMenuStrip = ContextMenuStrip2
                .Margin = New Padding(50)
                .Legend.Position = Position.Right
                With .AxisX
                    .Title = GetObjectFromId(31796)
                    .Format = GetObjectFromId(2254)
                    .MajorGrid = False
                    ' A major unit of 1 puts ticks at whole numbers, so the bars at 2 and 3 sit on
                    ' labelled ticks.
                    .MajorUnit = 1
                End With
                With .AxisY
                    .Title = ResourceKeys.CellText.AxisYTitle
                    .Format = GetObjectFromId(6572)
                    .LabelAlignment = AxisLabelAlignment.Center
                    .MajorGrid = False
                End With
                .EndUpdate()
            End With
        End Sub

        ''' <summary>
        ''' Runs when InputBox1 loses focus. It reads Ein1 and stores a positive value in MaxValue.
        ''' </summary>
        Private Sub OnReadMinValue(ByVal sender As Object, ByVal e As EventArgs) Handles InputBox1.LostFocus
            ' Text that is not a number counts as 0 and gets the same message.
            Dim value1 As Single
            Single.TryParse(Ein1.Text, value1)
            ' For zero or a negative value, focus goes back to Ein1 and the method stops, so
            ' MaxValue and the shown results are left as they were.
            If value1 <= 0 Then
                MsgBox(GetObjectFromId(170300), MsgBoxStyle.Critical)
                Ein1.Focus()
                Exit Sub
            End If
            MaxValue = value1
            InitializeModel()
            Glsys.Clear(ClearFlags.Content)
            List2.Rows.Count = 1
            Button1.Text = GetObjectFromId(169742)
        End Sub

        ''' <summary>
        ''' Runs when InputBox2 loses focus. It stores a positive Ein2 value in MaxValue2 and
        ''' rejects other input the same way as OnReadMinValue.
        ''' </summary>
        Private Sub OnReadMaxValue(ByVal sender As Object, ByVal e As EventArgs) Handles InputBox2.LostFocus
            ' Text that is not a number counts as 0 and gets the same message.
            Dim value2 As Single
            Single.TryParse(Ein2.Text, value2)
            If value2 <= 0 Then
                MsgBox(GetObjectFromId(170300), MsgBoxStyle.Critical)
                Ein2.Focus()
                Exit Sub
            End If
            MaxValue2 = value2
            InitializeModel()
            Glsys.Clear(ClearFlags.Content)
            List2.Rows.Count = 1
            Button1.Text = GetObjectFromId(169742)
        End Sub

        ''' <summary>
        ''' Runs when InputBox3 loses focus. It stores a positive Ein3 value in Scale, the factor
        ''' CalculateTransitions applies to its final result.
        ''' </summary>
        Private Sub OnReadScaleValue(ByVal sender As Object, ByVal e As EventArgs) Handles InputBox3.LostFocus
            ' Text that is not a number counts as 0 and gets the same message.
            Dim value3 As Single
            Single.TryParse(Ein3.Text, value3)
            If value3 <= 0 Then
                MsgBox(GetObjectFromId(170300), MsgBoxStyle.Critical)
                Ein3.Focus()
                Exit Sub
            End If
            Scale = value3
            InitializeModel()
            Glsys.Clear(ClearFlags.Content)
            List2.Rows.Count = 1
            Button1.Text = GetObjectFromId(169742)
        End Sub

        Private Sub OnReadIndices(ByVal sender As Object, ByVal e As EventArgs) Handles NPbox2.LostFocus
            ' Text that is not a number is read as 0, the form's start value, and the box shows it.
            If Not Integer.TryParse(NPbox2.Text, Nothing) Then NPbox2.Text = CStr(0)
            If Not Integer.TryParse(NPBox3.Text, Nothing) Then NPBox3.Text = CStr(0)
            ' Both boxes are read, so GridRows and ColumnCount stay in step with the text in both.
            GridRows = Integer.Parse(NPbox2.Text)
            ColumnCount = Integer.Parse(NPBox3.Text)
            ' A negative value is clamped to 0 in the field only; the box keeps its text.
            If GridRows < 0 Then
                GridRows = 0
            End If
            ' Above 5, SetIndexedValue gets the box, 5 and the range message, and the method exits
            ' before InitializeModel, so the model is not rebuilt.
            If GridRows > 5 Then
                SetIndexedValue(NPbox2, 5, ResourceKeys.CellText.RangeErrorText)
                Exit Sub
            End If
            InitializeModel()
            Glsys.Clear(ClearFlags.Content)
            List2.Rows.Count = 1
            Button1.Text = GetObjectFromId(169742)
        End Sub

        Private Sub OnValidateIndices(ByVal sender As Object, ByVal e As EventArgs) Handles NPBox3.LostFocus
            ' Both boxes are parsed here; text that is not a number is read as 0 and shown.
            If Not Integer.TryParse(NPbox2.Text, Nothing) Then NPbox2.Text = CStr(0)
            If Not Integer.TryParse(NPBox3.Text, Nothing) Then NPBox3.Text = CStr(0)
            GridRows = Integer.Parse(NPbox2.Text)
            ColumnCount = Integer.Parse(NPBox3.Text)
            ' Only ColumnCount is range-checked here; OnReadIndices applies the same limits to
            ' GridRows.
            If ColumnCount < 0 Then
                ColumnCount = 0
            End If
            If ColumnCount > 5 Then
                SetIndexedValue(NPBox3, 5, ResourceKeys.CellText.RangeErrorText)
                Exit Sub
            End If
            InitializeModel()
            Glsys.Clear(ClearFlags.Content)
            List2.Rows.Count = 1
            Button1.Text = GetObjectFromId(169742)
        End Sub

        Private Sub OnPrintClick(ByVal sender As Object, ByVal e As EventArgs) Handles DruckenToolStripMenuItem.Click
            ' Prints the grid on which the context menu was opened. CType fails with an
            ' InvalidCastException if that source control is not a C1FlexGrid.
            PrintGrid(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), GetObjectFromId(2540))
        End Sub
    End Class
End Namespace
