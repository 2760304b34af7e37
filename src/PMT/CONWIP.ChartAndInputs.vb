' Code-behind for the CONWIP form that keeps the station input grid (Glsys), the station and card
' count boxes and a FlexChart in step. Editing the station count resizes and refills the ratio
' column and rebuilds the parallel _columnRatios and _baseWeights arrays, while cell edits in
' column 1 write straight into those arrays. Changing either count clears the result columns from
' column 2 on. Auslastbild plots _gridValuesA as a line, and the chart can then be saved to a file
' or copied to the clipboard as an image.
Option Strict Off
Option Explicit On

Imports C1.Win.Chart
Imports C1.Win.C1FlexGrid
Imports System.IO

Namespace PMT
Partial Public Class CONWIP
    Inherits Form

    ''' <summary>
    ''' Set when a card count above 50 has been clamped down to 50.
    ''' </summary>
    Private _limitReached As Boolean

    ''' <summary>
    ''' Replaces any earlier series, so repeated calls redraw the chart instead of stacking lines;
    ''' _gridValuesA is read 1-based and copied into 0-based arrays, so nWerte = 3 plots the points
    ''' (1, a(1)), (2, a(2)), (3, a(3)).
    ''' </summary>
    Sub Auslastbild(ByVal nWerte As Object)
        FlexChart1.Series.Clear()
        Dim serie As New Series()
        Dim perioden(nWerte - 1) As Double
        Dim auslastung(nWerte - 1) As Double
        Dim zähler As Integer
        For zähler = 1 To nWerte
            perioden(zähler - 1) = zähler
            auslastung(zähler - 1) = _gridValuesA(zähler)
        Next zähler
        With serie
            .ChartType = C1.Chart.ChartType.LineSymbols
            .SetData(perioden, auslastung)
            .Style.StrokeWidth = 3
            .Style.StrokeColor = Color.SteelBlue
            .Style.FillColor = Color.SteelBlue
        End With
        With FlexChart1
            .Header.Content = Localization.SharedState.YAxisCaption & GetCachedBinder(2248) & Localization.SharedState.HeaderJoinText & GetCachedBinder(2248) & Localization.SharedState.XAxisCaption
            .ContextMenuStrip = ContextMenuStrip2
            .Margin = New Padding(50)
            .Series.Add(serie)
            With .AxisX
                .Title = Localization.SharedState.XAxisCaption & GetCachedBinder(31834)
                .Format = GetCachedBinder(2254)
                .AxisLine = True
                .MajorGrid = True
                .MajorGrid = True
            End With
            With .AxisY
                .Title = Localization.SharedState.YAxisCaption & GetCachedBinder(31844)
                .Format = GetCachedBinder(5492)
                .AxisLine = True
                .MajorGrid = True
                .LabelAlignment = C1.Chart.AxisLabelAlignment.Center
            End With
        End With
    End Sub

    ''' <summary>
    ''' Lets through only selections inside column 1 and rows 1 to _columnCount, so only the station
    ''' value cells can be picked. When SelectionLocked is set, the handler returns early and any
    ''' selection is allowed.
    ''' </summary>
    Private Sub HandleBeforeRangeSelect(ByVal sender As Object, ByVal e As RangeEventArgs) Handles glsys.BeforeSelChange
        Dim x As Integer
        If Geometry.UiDefaults.SelectionLocked Then Exit Sub
        If e.NewRange.ContainsCol(0) Or e.NewRange.ContainsRow(0) Then
            e.Cancel = True
            Exit Sub
        End If
        ' Any range holding cell (_columnCount, _columnCount) is refused outright, even though the
        ' loops below would also catch most such ranges.
        If e.NewRange.Contains(_columnCount, _columnCount) Then
            e.Cancel = True
            Exit Sub
        End If
        If e.NewRange.Contains(0, 0) Then
            e.Cancel = True
            Exit Sub
        End If
        ' An exception inside the loops is swallowed, and e.Cancel keeps whatever value it had
        ' reached.
        Try
            For x = 2 To Glsys.Cols.Count - 1
                If e.NewRange.ContainsCol(x) Then e.Cancel = True
            Next x
            For x = _columnCount + 1 To Glsys.Rows.Count - 1
                If e.NewRange.ContainsRow(x) Then e.Cancel = True
            Next x
        Catch oErr As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The editor text is read through late-bound property calls on sender. Single.Parse acts only
    ''' as a validity check; a failure clears the editor text, shows an error and cancels the edit.
    ''' </summary>
    Private Sub HandleValidateEdit(ByVal sender As Object, ByVal e As ValidateEditEventArgs) Handles glsys.ValidateEdit
        Dim x, s As Integer
        LayoutHost.SetError(sender, "")
        Try
            Single.Parse(CStr(CallByName(CallByName(sender, GetCachedBinder(6780), CallType.Get), GetCachedBinder(2510), CallType.Get)))
            x = e.Row
            s = e.Col
            ' Only column 1 rows up to the station count feed the model, and both arrays get the
            ' same value here, unlike the reciprocal pair written in OnNPboxLostFocus.
            If s = 1 AndAlso x <= _columnCount Then
                _columnRatios(x) = CSng(CStr(CallByName(CallByName(sender, GetCachedBinder(6780), CallType.Get), GetCachedBinder(2510), CallType.Get)))
                _baseWeights(x) = _columnRatios(x)
            End If
        Catch ex As Exception
            LayoutHost.SetError(sender, Localization.SharedState.InvalidValueMessage)
            CallByName(CallByName(sender, GetCachedBinder(6780), CallType.Get), GetCachedBinder(2510), CallType.Let, "")
            e.Cancel = True
        End Try
        ' The status label is reset whether or not the value parsed.
        StatusLabel.Text = Nothing
        StatusLabel.BackColor = Color.AliceBlue
    End Sub

    Private Sub OnNPboxEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles NPbox.Enter
        NpBox.SelectAll()
    End Sub

    Private Sub OnKartenTextboxLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KartenTextbox.LostFocus
        Dim Bereich As CellRange

        Try
            ' Non-numeric text throws before the assignment, so _rowCount keeps its previous
            ' value.
            _rowCount = CInt(CardTextBox.Text)
        Catch oErr As Exception
            Exit Sub
        End Try
        ' Counts above 50 are clamped and flagged, and the handler exits before clearing the
        ' result grid.
        If _rowCount > 50 Then
            SetGridColumnValue(CardTextBox, 50, Localization.SharedState.CardCountMessage)
            _rowCount = 50
            _limitReached = True
            Exit Sub
        End If
        Try
            ' Clears data and styles from column 2 onward, so results computed for the old card
            ' count are not left on screen.
            Bereich = Glsys.GetCellRange(1, 2, Glsys.Rows.Count - 1, Glsys.Cols.Count - 1)
            Bereich.Data = Nothing
            Bereich.Style = Nothing
        Catch oErr As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the previous count in y so that out-of-range input (below 2 or above 20) can be undone
    ''' after the message is shown.
    ''' </summary>
    Private Sub OnNPboxLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NPbox.LostFocus
        Dim y, x As Integer
        Dim s As String
        Dim Bereich As CellRange
        y = _columnCount
        Try
            _columnCount = CInt(NpBox.Text)
        Catch oErr As Exception
            Exit Sub
        End Try
        If _columnCount < 2 Then
            SetGridRowValue(NpBox, 2, Localization.SharedState.StationCountMessage)
            _columnCount = y
            Exit Sub
        End If
        If _columnCount > 20 Then
            SetGridColumnValue(NpBox, 20, Localization.SharedState.StationCountMessage)
            _columnCount = y
            Exit Sub
        End If
        UpdateRowCount()
        List1.Rows.Count = 1
        ' The value in row 2 of column 1 is copied to every station row, so all stations start out
        ' equal.
        s = CStr(Glsys(2, 1))
        For x = 1 To _columnCount
            Glsys(x, 0) = Format(x, GetCachedBinder(2254))
            Glsys(x, 1) = s
            ' _currentIndex = -1 treats the cell value as the ratio and derives the weight as its
            ' reciprocal; otherwise the value is the weight. For example, s = "4" gives a ratio of
            ' 4 and a weight of 0.25 in the first case, and the reverse in the second.
            If _currentIndex = -1 Then
                _columnRatios(x) = CDbl(s)
                _baseWeights(x) = 1.0 / _columnRatios(x)
            Else
                _baseWeights(x) = CDbl(s)
                _columnRatios(x) = 1.0 / _baseWeights(x)
            End If
        Next x
        Try
            Bereich = Glsys.GetCellRange(1, 2, Glsys.Rows.Count - 1, Glsys.Cols.Count - 1)
            Bereich.Data = Nothing
            Bereich.Style = Nothing
        Catch oErr As Exception
        End Try
        ' Highlights the editable station cells after the earlier style reset.
        Bereich = Glsys.GetCellRange(1, 1, _columnCount, 1)
        Bereich.StyleNew.BackColor = SystemColors.Info
        StatusLabel.Text = Nothing
        StatusLabel.BackColor = Color.AliceBlue
    End Sub

    Public Sub FlexchartSpeichern()
        Dim dlg As New SaveFileDialog()
        Dim bildformat As ImageFormat
        dlg.Filter = GetCachedBinder(2558)
        dlg.DefaultExt = GetCachedBinder(2622)
        dlg.FileName = GetCachedBinder(2632)
        dlg.OverwritePrompt = True
        dlg.CheckPathExists = True
        dlg.RestoreDirectory = False
        dlg.ValidateNames = True
        Try
            ' Nothing is written unless the dialog is confirmed and the chart is visible.
            If dlg.ShowDialog(Me) = DialogResult.OK AndAlso FlexChart1.Visible Then
                Dim endung As Object = Path.GetExtension(dlg.FileName).TrimStart("."c)
                ' The file extension, without its dot, picks the ImageFormat member, ignoring
                ' case. An extension with no matching member makes Enum.Parse throw, and the catch
                ' block shows that message.
                bildformat = CType([Enum].Parse(GetType(ImageFormat), CStr(endung), True), ImageFormat)
                Using stream As Stream = dlg.OpenFile()
                    FlexChart1.SaveImage(stream, bildformat, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Public Sub FlexchartClipboard()
        Try
            Dim ms As Object = New MemoryStream()
            FlexChart1.SaveImage(ms, ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
            ' SaveImage leaves the stream positioned at its end, so it must be rewound before
            ' Image.FromStream can read the PNG.
            ms.Position = 0
            Clipboard.SetImage(Image.FromStream(ms))
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

End Class
End Namespace
