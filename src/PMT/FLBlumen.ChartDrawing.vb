' Builds a column chart in FlexChart1 from rows 1 to 5 of _cellValues, with one series for each
' checked method menu item, and redraws it whenever one of those items is toggled. Bild clears and
' rebuilds every series inside a BeginUpdate/EndUpdate pair and reads columns 0 through
' _lastIndex, so _cellValues must already be filled that far. Each method click handler inverts
' its own item's Checked state and then calls Bild. The two D items work as an exclusive pair that
' also sets _hasResults.
Namespace PMT
Partial Public Class FLBlumen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Upper bound of the point index in Bild. VB array declarations take an upper bound, so a
    ''' value of 9 gives ten points at x = 0 to 9.
    ''' </summary>
    Private _lastIndex As Integer

    ''' <summary>
    ''' Rebuilds the whole chart on each call. A method that was switched off disappears simply
    ''' because its series is not added again.
    ''' </summary>
    Public Sub Bild()

        Dim i As Integer

        With Me.FlexChart1
            ' Defers redrawing until EndUpdate, so clearing the chart and adding up to five series
            ' renders once.
            .BeginUpdate()
            ' Bild runs on every toggle. Without this clear, earlier series would pile up.
            .Series.Clear()

            If Me.AndersonMoodieToolStripMenuItem.Checked Then
                Dim Line1 As New C1.Win.Chart.Series
                Dim xda1(_lastIndex) As Double
                Dim yda1(_lastIndex) As Double

                For i = 0 To _lastIndex
                    xda1(i) = i
                    ' Row 1 of _cellValues feeds this series, and rows 2 to 5 feed the blocks
                    ' below. The x value is only the column position.
                    yda1(i) = _cellValues(1, i)
                Next

                With Line1
                    ' Bind takes the x array and a jagged array of y arrays. Each series here
                    ' supplies a single y array.
                    .Bind(xda1, New Double()() {yda1})
                    ' Every series shares palette entry 0 as its outline. The fill uses the entry
                    ' that matches its _cellValues row, which tells the columns apart.
                    .Style.StrokeColor = CType(Helpers.FlexGridHelpers.Palette, Color())(0)
                    .Style.FillColor = CType(Helpers.FlexGridHelpers.Palette, Color())(1)
                    .Style.StrokeWidth = 1
                    .Name = GetResourceObject(68848)
                End With
                .Series.Add(Line1)
            End If

            If Me.BasuToolStripMenuItem.Checked Then
                Dim Line2 As New C1.Win.Chart.Series
                Dim xda2(_lastIndex) As Double
                Dim yda2(_lastIndex) As Double

                For i = 0 To _lastIndex
                    xda2(i) = i
                    yda2(i) = _cellValues(2, i)
                Next

                With Line2
                    .Bind(xda2, New Double()() {yda2})
                    .Style.StrokeColor = CType(Helpers.FlexGridHelpers.Palette, Color())(0)
                    .Style.FillColor = CType(Helpers.FlexGridHelpers.Palette, Color())(2)
                    .Style.StrokeWidth = 1
                    .Name = GetResourceObject(68928)
                End With
                .Series.Add(Line2)
            End If

            If Me.BlumenfeldToolStripMenuItem.Checked Then
                Dim Line3 As New C1.Win.Chart.Series
                Dim xda3(_lastIndex) As Double
                Dim yda3(_lastIndex) As Double

                For i = 0 To _lastIndex
                    xda3(i) = i
                    yda3(i) = _cellValues(3, i)
                Next

                With Line3
                    .Bind(xda3, New Double()() {yda3})
                    .Style.StrokeColor = CType(Helpers.FlexGridHelpers.Palette, Color())(0)
                    .Style.FillColor = CType(Helpers.FlexGridHelpers.Palette, Color())(3)
                    .Style.StrokeWidth = 1
                    .Name = GetResourceObject(68998)
                End With
                .Series.Add(Line3)
            End If

            If Me.KnottToolStripMenuItem.Checked Then
                Dim Line4 As New C1.Win.Chart.Series
                Dim xda4(_lastIndex) As Double
                Dim yda4(_lastIndex) As Double

                For i = 0 To _lastIndex
                    xda4(i) = i
                    yda4(i) = _cellValues(4, i)
                Next

                With Line4
                    .Bind(xda4, New Double()() {yda4})
                    .Style.StrokeColor = CType(Helpers.FlexGridHelpers.Palette, Color())(0)
                    .Style.FillColor = CType(Helpers.FlexGridHelpers.Palette, Color())(4)
                    .Style.StrokeWidth = 1
                    .Name = GetResourceObject(69070)
                End With
                .Series.Add(Line4)
            End If

            ' These arrays are filled even when Martin is unchecked. They are only bound and added
            ' in the branch below.
            Dim Line5 As New C1.Win.Chart.Series
            Dim xda5(_lastIndex) As Double
            Dim yda5(_lastIndex) As Double

            For i = 0 To _lastIndex
                xda5(i) = i
                yda5(i) = _cellValues(5, i)
            Next

            If Me.MartinToolStripMenuItem.Checked Then
                With Line5
                    .Bind(xda5, New Double()() {yda5})
                    .Style.StrokeColor = CType(Helpers.FlexGridHelpers.Palette, Color())(0)
                    .Style.FillColor = CType(Helpers.FlexGridHelpers.Palette, Color())(5)
                    .Style.StrokeWidth = 1
                    .Name = GetResourceObject(69134)
                End With
                .Series.Add(Line5)

                ' Chart type, header, context menu, margin and legend are set only in this branch.
                ' When Martin is unchecked they keep whatever values they already had.
                .ChartType = C1.Chart.ChartType.Column
                ' Joins the Y caption, the caption text and the X caption, with resource 2248
                ' between each pair.
                .Header.Content = Localization.SharedState.YAxisCaption & GetResourceObject(2248) & Localization.SharedState.CaptionText & GetResourceObject(2248) & Localization.SharedState.XAxisCaption
                .ContextMenuStrip = Me.ContextMenuStrip2
                .Margin = New Padding(50)
                .Legend.Position = C1.Chart.Position.Right
            End If

            ' The axis settings run on every call, whichever series are checked, so the axes keep
            ' their titles and formats even with no series.
            With .AxisX
                .Title = Localization.SharedState.XAxisCaption
                .Format = GetResourceObject(2254)
                .AxisLine = True
                .MajorGrid = False
            End With

            With .AxisY
                .Title = Localization.SharedState.YAxisCaption
                .Format = GetResourceObject(6572)
                .AxisLine = True
                .LabelAlignment = C1.Chart.AxisLabelAlignment.Center
                .MajorGrid = False
            End With

            .EndUpdate()
        End With

    End Sub

    ''' <summary>
    ''' A checked D sets _hasResults and clears D1, and an unchecked D does the reverse. After the
    ''' click exactly one of the pair is checked. This handler does not call Bild.
    ''' </summary>
    Private Sub OnDToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DToolStripMenuItem.Click
        If Me.DToolStripMenuItem.Checked Then
            _hasResults = True
            Me.DToolStripMenuItem1.Checked = False
        Else
            _hasResults = False
            Me.DToolStripMenuItem1.Checked = True
        End If
    End Sub

    Private Sub OnDToolStripMenuItem1Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DToolStripMenuItem1.Click
        ' Same pairing as OnDToolStripMenuItemClick, seen from DToolStripMenuItem1, followed by a redraw.
        If Me.DToolStripMenuItem1.Checked Then
            _hasResults = False
            Me.DToolStripMenuItem.Checked = False
        Else
            _hasResults = True
            Me.DToolStripMenuItem.Checked = True
        End If
        Call Bild()
    End Sub

    ''' <summary>
    ''' The method handlers invert Checked in code before redrawing, so Bild sees the new state on
    ''' the same click.
    ''' </summary>
    Private Sub OnAndersonMoodieClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AndersonMoodieToolStripMenuItem.Click
        Me.AndersonMoodieToolStripMenuItem.Checked = Not Me.AndersonMoodieToolStripMenuItem.Checked
        Call Bild()
    End Sub

    Private Sub OnBasuClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BasuToolStripMenuItem.Click
        Me.BasuToolStripMenuItem.Checked = Not Me.BasuToolStripMenuItem.Checked
        Call Bild()
    End Sub

    Private Sub OnBlumenfeldClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BlumenfeldToolStripMenuItem.Click
        Me.BlumenfeldToolStripMenuItem.Checked = Not Me.BlumenfeldToolStripMenuItem.Checked
        Call Bild()
    End Sub

    Private Sub OnKnottClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles KnottToolStripMenuItem.Click
        Me.KnottToolStripMenuItem.Checked = Not Me.KnottToolStripMenuItem.Checked
        Call Bild()
    End Sub

    ''' <summary>
    ''' Besides adding its own series, Martin also controls the chart-wide settings that Bild
    ''' applies in its branch.
    ''' </summary>
    Private Sub OnMartinClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MartinToolStripMenuItem.Click
        Me.MartinToolStripMenuItem.Checked = Not Me.MartinToolStripMenuItem.Checked
        Call Bild()
    End Sub

End Class
End Namespace
