' Checks and totals the probability tables in two grids of a simulation form, and clears results
' whenever an input changes. The mr and ml boxes set how many rows of fgProb and fgProbL are in
' use, stored in _columnLimit and _rowLimit. Leaving either box clears the unused rows and
' refreshes a sum label, and editing a cell also refreshes that label. ComputeCumulativeSums
' checks the fgProb table and builds running totals in _humidityReadings. Leaving a parameter box
' resets the simulation state and clears the chart series.
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class tssimul
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Count of rows in use in fgProbL, set from ml.
    ''' </summary>
    Private _rowLimit As Integer
    ''' <summary>
    ''' Count of rows in use in fgProb, set from mr; it limits rows, not columns.
    ''' </summary>
    Private _columnLimit As Integer

    ''' <summary>
    ''' Flips the menu item's check mark on each click.
    ''' </summary>
    Private Sub ToggleSeriesVisibility(ByVal sender As Object, ByVal e As EventArgs) Handles GraphikToolStripMenuItem.Click
        If Me.GraphikToolStripMenuItem.Checked = False Then
            Me.GraphikToolStripMenuItem.Checked = True
        Else
            Me.GraphikToolStripMenuItem.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' result is 0 on success, -1 if mr is not numeric, so nothing is read, and 1 after an error
    ''' message for a bad table.
    ''' </summary>
    Private Sub ComputeCumulativeSums(ByRef result As Integer)
        Dim i%
        Dim total As Single
        Dim flag As Object
        result = 0
        If IsNumeric(Me.mr.Text) Then
            _columnLimit = CInt(Me.mr.Text)
        Else
            result = -1
            Exit Sub
        End If
        total = 0
        For i = 1 To _columnLimit
            _demandSamples(i) = CSng(CStr(Me.fgProb(i, 0)))
            _arrivalSamples(i) = CSng(CStr(Me.fgProb(i, 1)))
            total += _arrivalSamples(i)
        Next
        Dim firstDemand As Single = _demandSamples(1)
        Dim lastDemand As Single = _demandSamples(_columnLimit)
        ' flag becomes 1 if any value in column 0 is lower than the one before it, so column 0
        ' must not decrease; equal neighbours pass.
        flag = 0
        For i = 2 To _columnLimit
            If _demandSamples(i) < _demandSamples(i - 1) Then
                flag = 1
            End If
        Next
        ' The total is rounded to three decimals, so Single noise such as 0.99999994 or 1.0000001
        ' passes as 1.
        total = CSng(Math.Round(total, 3))
        If total = 1.0 Then
            If flag = 1 Then
                MsgBox(ResourceKeys.CellText.DbbBtSP7kpf, MsgBoxStyle.Critical, Me.Text)
                result = 1
                Exit Sub
            End If
        Else
            ' The message shows the total after rounding.
            MsgBox(ResourceKeys.CellText.PwjBImAcbpU & "" & Format(total, ""), MsgBoxStyle.Critical, Me.Text)
            result = 1
            Exit Sub
        End If
        ' Reached only when both checks above passed, since each failure exits first.
        If total = 1.0 And flag <> 1 Then
            ' Index 0 is 0, so entry i holds the sum of the first i probabilities; for example
            ' 0.2, 0.5, 0.3 gives 0, 0.2, 0.7, 1.0.
            _humidityReadings(0) = 0
            For i = 1 To _columnLimit
                _humidityReadings(i) = _humidityReadings(i - 1) + _arrivalSamples(i)
            Next
            Me.GroupBox5.Visible = True
            Me.TabControl1.SelectTab(0)
        End If
    End Sub

    Private Sub OnExitClick(ByVal sender As Object, ByVal e As EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ResizeGridColumns(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize
        With Me.fgProbL
            ' Both columns take half the client width, while fgWarten gets one third and two
            ' thirds; a width of 300 gives 100 and 200.
            .Cols(0).Width = CInt(.ClientSize.Width / 2)
            .Cols(1).Width = CInt(.ClientSize.Width / 2)
        End With
        With Me.fgProb
            .Cols(0).Width = CInt(.ClientSize.Width / 2)
            .Cols(1).Width = CInt(.ClientSize.Width / 2)
        End With
        With Me.fgWarten
            .Cols(0).Width = CInt(.ClientSize.Width / 3)
            .Cols(1).Width = CInt(.ClientSize.Width / 3 * 2)
        End With
    End Sub

    Private Sub OnProbGridAfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles fgProb.AfterEdit
        Summeausgeben()
    End Sub

    Private Sub OnProbLGridAfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles fgProbL.AfterEdit
        SummeausgebenL()
    End Sub

    Public Sub Summeausgeben()
        Dim sum As Single, i%
        sum = 0
        ' Only the first _columnLimit rows count, so rows past the limit never change the sum.
        For i = 1 To _columnLimit
            'ronden erst by ausgabe
            ' An emptied cell adds nothing until a number is typed in.
            If IsNumeric(Me.fgProb(i, 1)) Then sum = sum + CSng(CStr(Me.fgProb(i, 1)))
        Next
        Me.sumD.Text = Format(sum, "")
    End Sub

    Public Sub SummeausgebenL()
        Dim sum As Single, i%, LnZeitpunkt%
        sum = 0
        LnZeitpunkt = _rowLimit
        ' Same summing as Summeausgeben, but over fgProbL and _rowLimit.
        For i = 1 To LnZeitpunkt
            'ronden erst by ausgabe
            If IsNumeric(Me.fgProbL(i, 1)) Then sum = sum + CSng(CStr(Me.fgProbL(i, 1)))
        Next
        Me.sumL.Text = Format(sum, "")
    End Sub

    Private Sub OnReorderPointBoxLeave(ByVal sender As Object, ByVal e As EventArgs) Handles ReorderPointBox.Leave
        Dim rng As CellRange
        ' Values below 1 and text that does not start with a number empty the box and leave focus
        ' there for a new entry.
        If CInt(Val(Me.ml.Text)) >= 1 Then
            _rowLimit = CInt(Me.ml.Text)
            ' Clears both columns of every row below the new limit; for example, a limit of 3 on a
            ' 10-row grid clears rows 4 to 9.
            rng = Me.fgProbL.GetCellRange(_rowLimit + 1, 0, Me.fgProbL.Rows.Count - 1, 1)
            rng.Clear(ClearFlags.Content)
            ' With a single entry its probability has to be 1, so it is filled in.
            If _rowLimit = 1 Then
                Me.fgProbL(1, 1) = 1.0
            End If
            SummeausgebenL()
            Me.Button1.Text = "" & ResourceKeys.CellText.XRfBuxOOhxQ
            ResetSimulationState()
        Else
            Me.ml.Clear()
            Me.ml.Text = ""
            Me.ml.SelectAll()
        End If
    End Sub

    Private Sub OnRateInputLeave(ByVal sender As Object, ByVal e As EventArgs) Handles RateInput.Leave
        Dim rng As CellRange
        If CInt(Val(Me.mr.Text)) >= 1 Then
            _columnLimit = CInt(Me.mr.Text)
            ' Same steps as the ml handler, applied to fgProb with _columnLimit.
            rng = Me.fgProb.GetCellRange(_columnLimit + 1, 0, Me.fgProb.Rows.Count - 1, 1)
            rng.Clear(ClearFlags.Content)
            If _columnLimit = 1 Then
                Me.fgProb(1, 1) = 1.0
            End If
            Summeausgeben()
            Me.Button1.Text = "" & ResourceKeys.CellText.XRfBuxOOhxQ
            ResetSimulationState()
        Else
            Me.mr.Clear()
            Me.mr.Text = ""
            Me.mr.SelectAll()
        End If
    End Sub

    Private Sub OnExpectedValueBoxLeave(ByVal sender As Object, ByVal e As EventArgs) Handles ExpectedValueBox.Leave
        ' Stores the new value in shared settings before the state reset, so the next run uses it.
        AppResources.FontDefaults.Evr = CSng(Me.svL.Text)
        ResetSimulationState()
        ChartReset()
    End Sub

    Private Sub OnServerInputLeave(ByVal sender As Object, ByVal e As EventArgs) Handles ServerInput.Leave
        AppResources.FontDefaults.Svr = CSng(Me.svR.Text)
        ResetSimulationState()
        ChartReset()
    End Sub

    Private Sub OnOrderLevelBoxLeave(ByVal sender As Object, ByVal e As EventArgs) Handles OrderLevelBox.Leave
        ResetSimulationState()
        ChartReset()
    End Sub

    Private Sub OnOrderCycleBoxLeave(ByVal sender As Object, ByVal e As EventArgs) Handles OrderCycleBox.Leave
        ' The cycle count must be at least 1; otherwise the box is emptied and the results are
        ' kept.
        If CInt(Val(Me.bzykl.Text)) >= 1 Then
            ResetSimulationState()
            ChartReset()
        Else
            Me.bzykl.Clear()
            Me.bzykl.Text = ""
            Me.bzykl.SelectAll()
        End If
    End Sub

    Public Sub ChartReset()
        ' Removes every series; each parameter handler calls this so old curves do not stay on
        ' screen after a change.
        Me.FlexChart1.Series.Clear()
    End Sub

    Private Sub HandleEmptyEvent(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
End Class
End Namespace
