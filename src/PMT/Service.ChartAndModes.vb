' Plots a blue line chart of the deviation buffer against the mean buffer, and handles the menu
' items that switch the calculation mode. Each mode handler ticks only its own item, stores a mode
' number in _interactionState, cuts ItemList back to one row and calls CalculateTable to rebuild
' it. The key handler reads that same _interactionState to decide whether "+" and "-" may resize
' the grid font. The form also opens help, either through the helper's path or through a default
' topic.
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class Service
    Inherits System.Windows.Forms.Form


    Sub Bild()
        Dim x As Double()
        Dim y As Double()
        Dim c1FlexChartLine As C1.Win.Chart.FlexChart
        Dim series As C1.Win.Chart.Series
        Dim pSeriesLine As C1.Win.Chart.Series

        ' With fewer than two points nothing is drawn, and the chart keeps whatever it showed
        ' before.
        If _pointCount < 2 Then Exit Sub

        c1FlexChartLine = CType(Me.FlexChart1, C1.Win.Chart.FlexChart)
        ' Clearing the series between BeginUpdate and EndUpdate lets each call replace the old
        ' line instead of adding another, with a single redraw.
        c1FlexChartLine.BeginUpdate()
        c1FlexChartLine.Series.Clear()

        series = New C1.Win.Chart.Series()
        ReDim x(_pointCount - 1)
        ReDim y(_pointCount - 1)
        ' The buffers are read from index 1 while the arrays start at 0. For example, with
        ' _pointCount = 3, x(0..2) gets _meanBuffer(1..3) and y(0..2) gets _deviationBuffer(1..3).
        For i As Integer = 1 To _pointCount
            x(i - 1) = _meanBuffer(i)
            y(i - 1) = _deviationBuffer(i)
        Next

        pSeriesLine = series
        pSeriesLine.ChartType = C1.Chart.ChartType.Line
        pSeriesLine.SetData(x, y)
        pSeriesLine.Style.StrokeColor = Color.Blue
        pSeriesLine.Style.StrokeWidth = 3
        pSeriesLine.Style.FillColor = Color.Blue
        pSeriesLine = Nothing
        c1FlexChartLine.Series.Add(series)

        c1FlexChartLine.Header.Content = ""
        c1FlexChartLine.ContextMenuStrip = Me.ContextMenuStrip2
        c1FlexChartLine.Margin = New Padding(50)
        With c1FlexChartLine.AxisX
            .Format = ""
            .AxisLine = True
            .MajorGrid = False
            .MajorTickMarks = C1.Chart.TickMark.Outside
        End With
        With c1FlexChartLine.AxisY
            .Format = ""
            .AxisLine = True
            .LabelAlignment = C1.Chart.AxisLabelAlignment.Center
            .MajorGrid = False
            .MajorTickMarks = C1.Chart.TickMark.Outside
        End With
        c1FlexChartLine.EndUpdate()

        c1FlexChartLine = Nothing
    End Sub

    Private Sub OnShortageProbabilityClick(sender As Object, e As EventArgs) Handles FehlmengenwahrscheinlichkeitToolStripMenuItem.Click
        FehlmengenwahrscheinlichkeitToolStripMenuItem.Checked = True
        ErwartungswertToolStripMenuItem.Checked = False
        VFErwartungswertToolStripMenuItem.Checked = False
        VFFehlmengenToolStripMenuItem.Checked = False
        ' Mode 0 is shortage probability. It also resets the start value to 0 and the step to 0.01
        ' before the table is rebuilt.
        _interactionState = 0
        txtStart.Text = Format(0.0, "")
        txtStep.Text = Format(0.01, "")
        ' Setting the row count to 1 keeps only the first row, so CalculateTable fills the grid
        ' from an empty body.
        ItemList.Rows.Count = 1
        CalculateTable()
        ItemList.EndUpdate()
    End Sub

    Private Sub OnExpectedValueClick(sender As Object, e As EventArgs) Handles ErwartungswertToolStripMenuItem.Click
        FehlmengenwahrscheinlichkeitToolStripMenuItem.Checked = False
        ErwartungswertToolStripMenuItem.Checked = True
        VFErwartungswertToolStripMenuItem.Checked = False
        VFFehlmengenToolStripMenuItem.Checked = False
        ' Mode 3 is expected value. This is the only handler that leaves txtStart and txtStep
        ' unchanged.
        _interactionState = 3
        ItemList.Rows.Count = 1
        CalculateTable()
        ItemList.EndUpdate()
    End Sub

    Private Sub OnVfExpectedValueClick(sender As Object, e As EventArgs) Handles VFErwartungswertToolStripMenuItem.Click
        FehlmengenwahrscheinlichkeitToolStripMenuItem.Checked = False
        ErwartungswertToolStripMenuItem.Checked = False
        VFErwartungswertToolStripMenuItem.Checked = True
        VFFehlmengenToolStripMenuItem.Checked = False
        ' Mode 2 resets only the step, and it is the only handler that wraps the rebuild in its
        ' own BeginUpdate.
        _interactionState = 2
        txtStep.Text = Format(0.01, "")
        ItemList.BeginUpdate()
        ItemList.Rows.Count = 1
        CalculateTable()
        ItemList.EndUpdate()
    End Sub

    Private Sub OnVfShortageClick(sender As Object, e As EventArgs) Handles VFFehlmengenToolStripMenuItem.Click
        FehlmengenwahrscheinlichkeitToolStripMenuItem.Checked = False
        ErwartungswertToolStripMenuItem.Checked = False
        VFErwartungswertToolStripMenuItem.Checked = False
        VFFehlmengenToolStripMenuItem.Checked = True
        ' Mode 1 resets both the start and the step, as mode 0 does.
        _interactionState = 1
        txtStart.Text = Format(0.0, "")
        txtStep.Text = Format(0.01, "")
        ItemList.Rows.Count = 1
        CalculateTable()
        ItemList.EndUpdate()
    End Sub

    Public Sub HilfeAufrufen()
        ' The help target is HelpFilePath joined with the ColorNames entry keyed 26400.
        Dim help1 As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(26400)
        Help.ShowHelp(Me, help1)
    End Sub

    Private Sub OnHelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        ' If the helper is not ready, help falls back to the default content topic.
        If Helpers.FlexGridHelpers.IsReady Then
            Dim help1 As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(26400)
            Help.ShowHelp(Me, help1)
        Else
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic)
        End If
    End Sub

    Private Sub HandleGridZoomKey(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        Dim fontsize As Single
        Dim test As Char
        Dim Titel, Kleiner, Gross As C1FlexGrid

        ' Escape and every key pressed while showHelpHints is off pass through without any change.
        If e.KeyChar = ChrW(27) Then Exit Sub
        If Not Geometry.UiDefaults.showHelpHints Then Exit Sub

        test = e.KeyChar
        If test = "+"c Then
            ' In modes 0 and 3, "+" and "-" do nothing. In modes 1 and 2 they scale the font by
            ' 1.1, for example 10 pt to 11 pt and back to 10 pt.
            If _interactionState = 0 Or _interactionState = 3 Then
                Exit Sub
            End If
            Titel = CType(ItemList, C1FlexGrid)
            fontsize = Titel.Font.Size
            fontsize = fontsize * 1.1
            ReplaceGridFont(Titel, fontsize)
            e.Handled = True
            Titel = Nothing
            Exit Sub
        End If
        If test = "-"c Then
            If _interactionState = 0 Or _interactionState = 3 Then
                Exit Sub
            End If
            Titel = CType(ItemList, C1FlexGrid)
            fontsize = Titel.Font.Size
            fontsize = fontsize / 1.1
            ReplaceGridFont(Titel, fontsize)
            e.Handled = True
            Titel = Nothing
            Exit Sub
        End If
        ' "#" and "'" resize the same ItemList grid in every mode. Setting e.Handled stops the
        ' character from being processed further.
        If test = "#"c Then
            Gross = CType(ItemList, C1FlexGrid)
            fontsize = Gross.Font.Size
            fontsize = fontsize * 1.1
            ReplaceGridFont(Gross, fontsize)
            e.Handled = True
            Gross = Nothing
            Exit Sub
        End If
        If test = "'"c Then
            Kleiner = CType(ItemList, C1FlexGrid)
            fontsize = Kleiner.Font.Size
            fontsize = fontsize / 1.1
            ReplaceGridFont(Kleiner, fontsize)
            e.Handled = True
            Kleiner = Nothing
            Exit Sub
        End If
    End Sub

    Private Sub ReplaceGridFont(grid As C1FlexGrid, fontsize As Single)
        Dim oldFont As Font = grid.Font
        grid.Font = New Font(oldFont.Name, fontsize, oldFont.Style, oldFont.Unit)
        ' The inherited parent font is shared and must stay alive.
        If grid.Parent IsNot Nothing AndAlso oldFont IsNot grid.Parent.Font Then oldFont.Dispose()
    End Sub


End Class


End Namespace
