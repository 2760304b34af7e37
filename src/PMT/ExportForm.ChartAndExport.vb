' Builds a column chart in FlexChart1 from a table filled out of _cubeValues4, and lets the user
' save the rendered chart as an image file or copy it to the clipboard as a PNG. The context menu
' handlers either call these chart exports or pass the grid that opened ContextMenuStrip1 to the
' grid print, Excel save and position helpers. bild3d reads _columnSum, _choiceIndex, _bounds and
' _lastHeight, so these must hold their values before it runs. The save and copy methods render
' whatever the chart holds at the time of the call.
Imports System.IO
Imports C1.Chart
Imports C1.Win.Chart
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class ExportForm
        Inherits Form

        ''' <summary>
        ''' Number of chart series and of table rows that bild3d fills; it must not exceed 6, the
        ''' upper row bound of that method's array.
        ''' </summary>
        Private _columnSum As Integer
        ''' <summary>
        ''' Read by bild3d: 2 adds the rows from the second slice, 1 leaves legend groups unset, and
        ''' any other value keeps the groups but fills only the first-slice rows.
        ''' </summary>
        Private _choiceIndex As Integer

        Public Sub bild3d()
            Dim i As Integer
            Dim j As Integer
            ' Fixed size: a _columnSum above 6 or a _lastHeight above 24 raises an out-of-range
            ' exception while this table is filled or read.
            Dim values(6, 24) As Double
            ' VB bounds are inclusive and every loop starts at 1, so row 0 and column 0 stay
            ' unused. Rows run 1.._columnSum and columns 1.._lastHeight.
            ' Rows 1 to _bounds(1) come from the first slice of _cubeValues4.
            For i = 1 To _bounds(1)
                For j = 1 To _lastHeight
                    values(i, j) = _cubeValues4(1, i, j)
                Next
            Next
            ' Rows past _bounds(1) keep their own index in slice 2, so with _bounds(1) = 3 and
            ' _columnSum = 5, rows 4 and 5 read _cubeValues4(2, 4, j) and _cubeValues4(2, 5, j).
            ' When this branch is skipped, those rows stay zero and their series plot as
            ' zero-height columns.
            If _choiceIndex = 2 Then
                For i = _bounds(1) + 1 To _columnSum
                    For j = 1 To _lastHeight
                        values(i, j) = _cubeValues4(2, i, j)
                    Next
                Next
            End If
            ' BeginUpdate and EndUpdate batch the series rebuild and the axis settings into a
            ' single redraw.
            With FlexChart1
                .BeginUpdate()
                .Series.Clear()
                ' One column series per table row, with heights 1.._lastHeight on the x axis; with
                ' _lastHeight = 4 the x values are 1, 2, 3, 4 and the y values are row j, columns
                ' 1 to 4.
                For j = 1 To _columnSum
                    Dim chartSeries As New Series()
                    ' Zero-based arrays of _lastHeight entries, which is why the loop below writes
                    ' at index i - 1.
                    Dim xValues(_lastHeight - 1) As Double
                    Dim yValues(_lastHeight - 1) As Double
                    For i = 1 To _lastHeight
                        xValues(i - 1) = i
                        yValues(i - 1) = values(j, i)
                    Next
                    With chartSeries
                        .ChartType = ChartType.Column
                        SetSeriesData(chartSeries, xValues, New Double()() {yValues})
                        ' Series j takes palette entry j, so entry 0 is never used and the palette
                        ' needs more than _columnSum entries. The legend groups split the series
                        ' at _bounds(1), except in mode 1, where no group is set.
                        If _choiceIndex = 1 Then
                            .Name = GetLocalizedString(6552) & j.ToString()
                            .Style.FillColor = CType(Global.Helpers.FlexGridHelpers.Palette, Color())(j)
                        ElseIf j <= _bounds(1) Then
                            .Name = GetLocalizedString(6552) & j.ToString()
                            .LegendGroup = GetLocalizedString(110842)
                            .Style.FillColor = CType(Global.Helpers.FlexGridHelpers.Palette, Color())(j)
                        Else
                            .Name = GetLocalizedString(6552) & j.ToString()
                            .LegendGroup = GetLocalizedString(110900)
                            .Style.FillColor = CType(Global.Helpers.FlexGridHelpers.Palette, Color())(j)
                        End If
                    End With
                    .Series.Add(chartSeries)
                Next
                .Header.Content = Global.Localization.SharedState.ChartCaption
                .ContextMenuStrip = ContextMenuStrip2
                .Margin = New Padding(50)
                .Legend.Position = Position.Left
                .Legend.GroupHeaderStyle.Font = New Font(CStr(GetLocalizedString(20818)), 14.0F, FontStyle.Italic)
                With .AxisX
                    .Title = Global.Localization.SharedState.XAxisCaption
                    .Format = GetLocalizedString(2254)
                    .AxisLine = True
                    ' A major unit of 1 gives one label per height step, matching the integer x
                    ' values.
                    .MajorUnit = 1.0
                    .MajorGrid = False
                End With
                With .AxisY
                    .Title = Global.Localization.SharedState.ChartCaption
                    .Format = GetLocalizedString(6572)
                    .AxisLine = True
                    .LabelAlignment = AxisLabelAlignment.Center
                    .MajorGrid = False
                End With
                .EndUpdate()
            End With
        End Sub

        Public Sub FlexchartSpeichern()
            Dim saveFormat As ImageFormat
            Dim dialog As New SaveFileDialog()
            dialog.Filter = GetLocalizedString(2558)
            dialog.DefaultExt = GetLocalizedString(2622)
            dialog.FileName = GetLocalizedString(2632)
            dialog.OverwritePrompt = True
            dialog.CheckPathExists = True
            dialog.RestoreDirectory = False
            dialog.ValidateNames = True
            Try
                ' Nothing is written if the chart is hidden, even after the user confirms a file
                ' name.
                If dialog.ShowDialog(Me) = DialogResult.OK AndAlso FlexChart1.Visible Then
                    ' The format comes from the text after the last dot, so a name with no dot is
                    ' parsed whole.
                    Dim parts As String() = dialog.FileName.Split("."c)
                    Dim extension As Object = parts(parts.Length - 1)
                    ' The match against ImageFormat is case-insensitive. An extension with no
                    ' matching member throws before the file is opened, and the Catch below shows it.
                    saveFormat = CType([Enum].Parse(GetType(ImageFormat), CStr(extension), True), ImageFormat)
                    ' The dialog opens the file only after the format has parsed, and Using closes
                    ' it even if SaveImage throws.
                    Using fileStream As Stream = dialog.OpenFile()
                        FlexChart1.SaveImage(fileStream, saveFormat, Global.Geometry.UiDefaults.LevelCount, Global.Geometry.UiDefaults.SlotCount)
                    End Using
                End If
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message)
            End Try
        End Sub

        Public Sub FlexchartClipboard()
            Try
                ' The chart is rendered into memory first because the clipboard takes an Image,
                ' not a stream.
                Dim memory As Object = New MemoryStream()
                FlexChart1.SaveImage(memory, ImageFormat.Png, Global.Geometry.UiDefaults.LevelCount, Global.Geometry.UiDefaults.SlotCount)
                ' Rewinds the stream after SaveImage has written to it, so that Image.FromStream
                ' reads from the first byte.
                CType(memory, Stream).Position = 0
                Clipboard.SetImage(Image.FromStream(memory))
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message)
            End Try
        End Sub

        Public Sub FlexchartDrucken()
        End Sub

        Private Sub OnSaveImageClick(sender As Object, e As EventArgs) Handles BildSpeichernToolStripMenuItem.Click
            FlexchartSpeichern()
        End Sub

        Private Sub OnCopyImageClick(sender As Object, e As EventArgs) Handles BildKopierenToolStripMenuItem.Click
            FlexchartClipboard()
        End Sub

        Private Sub OnPrintImageClick(sender As Object, e As EventArgs) Handles BildDruckenToolStripMenuItem.Click
            FlexchartDrucken()
        End Sub

        Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
            ' SourceControl is the control the context menu was opened on; the cast fails if that
            ' control is not a C1FlexGrid.
            SetHelperValue(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), GetLocalizedString(2540))
        End Sub

        Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
            SaveGridAsExcel(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), GetLocalizedString(2540))
        End Sub

        Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
            Dim rowCount As Integer
            Dim colCount As Integer
            ' The name of the control that opened the menu picks which of the nine grids supplies
            ' the size. If no name matches, both counts stay 0 and are passed on as 0.
            If ContextMenuStrip1.SourceControl.Name = GetLocalizedString(31264) Then
                rowCount = List1.Rows.Count
                colCount = List1.Cols.Count
            ElseIf ContextMenuStrip1.SourceControl.Name = GetLocalizedString(110862) Then
                rowCount = List20.Rows.Count
                colCount = List20.Cols.Count
            ElseIf ContextMenuStrip1.SourceControl.Name = GetLocalizedString(110920) Then
                rowCount = List21.Rows.Count
                colCount = List21.Cols.Count
            ElseIf ContextMenuStrip1.SourceControl.Name = GetLocalizedString(111060) Then
                rowCount = Daten0.Rows.Count
                colCount = Daten0.Cols.Count
            ElseIf ContextMenuStrip1.SourceControl.Name = GetLocalizedString(111076) Then
                rowCount = Daten1.Rows.Count
                colCount = Daten1.Cols.Count
            ElseIf ContextMenuStrip1.SourceControl.Name = GetLocalizedString(111136) Then
                rowCount = Daten2.Rows.Count
                colCount = Daten2.Cols.Count
            ElseIf ContextMenuStrip1.SourceControl.Name = GetLocalizedString(110958) Then
                rowCount = Konstanten0.Rows.Count
                colCount = Konstanten0.Cols.Count
            ElseIf ContextMenuStrip1.SourceControl.Name = GetLocalizedString(110984) Then
                rowCount = Konstanten1.Rows.Count
                colCount = Konstanten1.Cols.Count
            ElseIf ContextMenuStrip1.SourceControl.Name = GetLocalizedString(111034) Then
                rowCount = Konstanten2.Rows.Count
                colCount = Konstanten2.Cols.Count
            End If
            Try
                SetHelperPosition(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)
            Catch ex As Exception
            End Try
        End Sub
    End Class
End Namespace
