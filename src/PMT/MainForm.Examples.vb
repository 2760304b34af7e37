' Loads one of three built-in example data sets into the form when a menu item is clicked. Each
' item calls ApplyScenario, which writes the sample count and the shared 1-based arrays
' BaseWeights, Rates and _gridPositions. It then clears the chart and grids, reruns
' InitializeComponent and marks the state as converged.
Imports C1.Win.Chart
Namespace PMT
Partial Public Class MainForm
    Inherits Form
    ''' <summary>
    ''' Picks the preset by number; any value other than 1, 2 or 3 leaves SampleCount and the arrays
    ''' unchanged but still resets the chart and grids.
    ''' </summary>
    Private Sub ApplyScenario(ByVal scenario As Integer)
        Select Case scenario
            Case 1
                SampleCount = 4
                ' The text box shows the new count, so this must follow the SampleCount
                ' assignment.
                SetTextBoxText(GetNpBox(Me), FormatValue(SampleCount, CreateFromIndex(2254)))
                ' Entries fill indices 1 to SampleCount, and index 0 is never written; in each
                ' preset the last sample's rate is 1.
                BaseWeights(1) = 90
                Rates(1) = 0.5
                _gridPositions(1) = 1
                BaseWeights(2) = 295.67
                Rates(2) = 0.1
                _gridPositions(2) = 1
                BaseWeights(3) = 193.33
                Rates(3) = 0.4
                _gridPositions(3) = 1
                BaseWeights(4) = 5.9
                Rates(4) = 1
                _gridPositions(4) = 1
            Case 2
                SampleCount = 6
                SetTextBoxText(GetNpBox(Me), FormatValue(SampleCount, CreateFromIndex(2254)))
                BaseWeights(1) = 12.1
                Rates(1) = 0.1
                _gridPositions(1) = 1
                BaseWeights(2) = 14.5
                Rates(2) = 0.2
                _gridPositions(2) = 1
                BaseWeights(3) = 16.4
                Rates(3) = 0.2
                _gridPositions(3) = 1
                BaseWeights(4) = 15.2
                Rates(4) = 0.2
                _gridPositions(4) = 1
                BaseWeights(5) = 12
                Rates(5) = 0.3
                _gridPositions(5) = 1
                BaseWeights(6) = 2
                Rates(6) = 1
                _gridPositions(6) = 1
            Case 3
                SampleCount = 3
                SetTextBoxText(GetNpBox(Me), FormatValue(SampleCount, CreateFromIndex(2254)))
                BaseWeights(1) = 1
                Rates(1) = 0.4
                _gridPositions(1) = 1
                BaseWeights(2) = 2
                Rates(2) = 0.6
                _gridPositions(2) = 1
                BaseWeights(3) = 2
                Rates(3) = 1
                _gridPositions(3) = 1
        End Select
        ' The chart series and all three grids are emptied first, so no rows from an earlier data
        ' set remain.
        ClearSeries(CType(GetFlexChart(Me), FlexChart).Series)
        SetRowCount(GetGridRows(GetList1(Me)), 0)
        SetRowCount(GetGridRows(GetList2(Me)), 0)
        SetRowCount(GetGridRows(GetList3(Me)), 0)
        InitializeComponent()
        IsConverged = True
        ' Set after InitializeComponent, so this text and the row counts below are the last values
        ' written to those controls.
        SetButtonText(GetButton1(Me), ConcatTwoStrings(CreateFromIndex(74986), FormatValue(1, CreateFromIndex(2254))))
        ' Only the first two grids get one row back; the third stays empty.
        SetRowCount(GetGridRows(GetList1(Me)), 1)
        SetRowCount(GetGridRows(GetList2(Me)), 1)
    End Sub
    Private Sub OnScenarioOneClick(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel1ToolStripMenuItem.Click
        ApplyScenario(1)
    End Sub
    Private Sub OnScenarioTwoClick(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel2ToolStripMenuItem.Click
        ApplyScenario(2)
    End Sub
    Private Sub OnScenarioThreeClick(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel3ToolStripMenuItem.Click
        ApplyScenario(3)
    End Sub
End Class
End Namespace
