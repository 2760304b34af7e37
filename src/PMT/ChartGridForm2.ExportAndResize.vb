' Handles input checking, resizing, clearing, export and layout for a form that shows a FlexChart
' next to a FlexGrid named list2 inside a C1Sizer. Context-menu handlers pass the grid that opened
' the menu to shared helpers for printing, saving and copying, or route chart menu items to the
' save, clipboard and print methods. The layout code places the chart and the grid in cells of the
' sizer's grid. Placement depends on whether the sizer is taller than it is wide. Several handlers
' reset the same pair of controls: the chart's series and the grid's rows.
Namespace PMT
Partial Class ChartGridForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Accepts digits, control keys and the DefaultValue character; that character passes only when
    ''' a late-bound method call on a property of the sender returns -1. Any other key is swallowed
    ''' and the control gets an error marker.
    ''' </summary>
    Public Sub Numein(sender As Object, e As KeyPressEventArgs)
        ' The error is cleared first so a marker left by an earlier rejected key disappears once a
        ' valid key is typed.
        ErrorProvider1.SetError(sender, "")
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And CallByName(CallByName(sender, LookupObject(2510), CallType.Get), LookupObject(2522), CallType.Method, Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(sender, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    Private Sub OnFormResize(sender As Object, e As EventArgs) Handles Me.Resize
        ' The grid's first column is stretched to the grid's client width so it fills the visible
        ' area after the form changes size.
        list2.Cols(0).Width = list2.ClientSize.Width
    End Sub

    Private Sub OnSplitterMoved(sender As Object, e As C1.Win.C1Sizer.C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
        ' Moving the sizer's splitter changes the grid's size without a form resize, so the column
        ' width is reapplied here too.
        list2.Cols(0).Width = list2.ClientSize.Width
    End Sub

    Private Sub ClearResults(sender As Object, e As EventArgs)
        ' Each of these four handlers removes every chart series and leaves one grid row, so old
        ' results vanish together from chart and grid.
        FlexChart1.Series.Clear()
        list2.Rows.Count = 1
    End Sub

    Private Sub OnChartDataChanged(sender As Object, e As EventArgs)
        FlexChart1.Series.Clear()
        list2.Rows.Count = 1
    End Sub

    Private Sub OnInputChanged(sender As Object, e As EventArgs)
        FlexChart1.Series.Clear()
        list2.Rows.Count = 1
    End Sub

    Private Sub OnChartReset(sender As Object, e As EventArgs)
        FlexChart1.Series.Clear()
        list2.Rows.Count = 1
    End Sub

    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
        SetHelperValuePair(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), LookupObject(2540))
    End Sub

    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        InvokeHelperOperation(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), LookupObject(2540))
    End Sub

    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer
        ' rowCount and colCount stay 0 unless the menu was opened on the control whose name
        ' matches the looked-up value; in that case list2's full size is passed on.
        If ContextMenuStrip1.SourceControl.Name = LookupObject(32454) Then
            rowCount = list2.Rows.Count
            colCount = list2.Cols.Count
        End If
        ApplyHelperRange(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
    End Sub

    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer
        ' Same size rule as the plain copy handler, but the range goes to the span helper instead.
        If ContextMenuStrip1.SourceControl.Name = LookupObject(32454) Then
            rowCount = list2.Rows.Count
            colCount = list2.Cols.Count
        End If
        ApplyHelperSpan(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
    End Sub

    Public Sub FlexchartSpeichern()
        Dim dlg As SaveFileDialog
        dlg = New SaveFileDialog()
        dlg.Filter = LookupObject(2558)
        dlg.DefaultExt = LookupObject(2622)
        dlg.FileName = LookupObject(2632)
        dlg.OverwritePrompt = True
        dlg.CheckPathExists = True
        dlg.RestoreDirectory = False
        dlg.ValidateNames = True
        Try
            ' Nothing is written when the dialog is cancelled or when the chart is hidden.
            If dlg.ShowDialog(Me) = DialogResult.OK AndAlso FlexChart1.Visible Then
                Dim ext As Object = IO.Path.GetExtension(dlg.FileName).TrimStart("."c)
                Dim format As C1.Win.Chart.ImageFormat
                ' The extension is parsed case-insensitively, so "plan.PNG" gives "PNG", which
                ' maps to ImageFormat.Png. An extension that names no enum member throws before
                ' the file is opened, and the Catch shows the message.
                format = CType([Enum].Parse(GetType(C1.Win.Chart.ImageFormat), CStr(ext), True), C1.Win.Chart.ImageFormat)
                ' The stream comes from the dialog, so the file opens with the path and overwrite
                ' choice the user confirmed.
                Using stream As IO.Stream = dlg.OpenFile()
                    FlexChart1.SaveImage(stream, format, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
                End Using
            End If
        Catch ex As Exception
            ' Parse errors and write errors both end here as a message box, so the method does not
            ' throw to the menu handler.
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Public Sub FlexchartClipboard()
        Try
            Dim ms As Object = New IO.MemoryStream()
            FlexChart1.SaveImage(ms, C1.Win.Chart.ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
            ' SaveImage leaves the position at the end of the written data. Without this rewind,
            ' Image.FromStream would start reading past the image.
            ms.Position = 0
            Clipboard.SetImage(Image.FromStream(ms))
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Public Sub FlexchartDrucken()
        Dim printer As New C1.Chart.Printing.ChartPrinter(FlexChart1, False)
        ShowPageSetup(printer)
        ShowPrintSetup(printer)
        Dim scale As C1.Chart.Printing.ChartPrinter.PrintScale
        ' The flags are tested in order and the first true one wins. If none is set, scale keeps
        ' the enum's zero value, the same as in the ScaleNoneFlag branch.
        If Geometry.UiDefaults.ScaleToFitFlag Then
            scale = CType(1, C1.Chart.Printing.ChartPrinter.PrintScale)
        ElseIf Geometry.UiDefaults.ScaleNoneFlag Then
            scale = CType(0, C1.Chart.Printing.ChartPrinter.PrintScale)
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag Then
            scale = CType(3, C1.Chart.Printing.ChartPrinter.PrintScale)
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag Then
            scale = CType(2, C1.Chart.Printing.ChartPrinter.PrintScale)
        End If
        ExecutePrintControl(printer, scale)
    End Sub

    Private Sub OnSaveChartClick(sender As Object, e As EventArgs) Handles BildSpeichernToolStripMenuItem.Click
        FlexchartSpeichern()
    End Sub

    Private Sub OnCopyChartClick(sender As Object, e As EventArgs) Handles BildKopierenToolStripMenuItem.Click
        FlexchartClipboard()
    End Sub

    Private Sub OnPrintChartClick(sender As Object, e As EventArgs) Handles BildDruckenToolStripMenuItem.Click
        FlexchartDrucken()
    End Sub

    Private Sub UpdateChartLayout(sender As Object, e As EventArgs)
        Dim chartRect As Object
        Dim gridRect As Rectangle
        Dim chartRectWide As Object
        Dim gridRectWide As Rectangle
        ' When the sizer is taller than wide, the chart fills row 2 across columns 0 and 1 and the
        ' grid fills row 1. Otherwise the chart fills column 1 across rows 1 and 2 and the grid
        ' fills column 0.
        If C1Sizer1.Height > C1Sizer1.Width Then
            With C1Sizer1
                chartRect = Rectangle.Union(GetCellRectangle(2, 0), GetCellRectangle(2, 1))
                FlexChart1.Bounds = chartRect
                gridRect = Rectangle.Union(GetCellRectangle(1, 0), GetCellRectangle(1, 1))
                list2.Bounds = gridRect
            End With
        Else
            With C1Sizer1
                chartRectWide = Rectangle.Union(GetCellRectangle(1, 1), GetCellRectangle(2, 1))
                FlexChart1.Bounds = chartRectWide
                gridRectWide = Rectangle.Union(GetCellRectangle(1, 0), GetCellRectangle(2, 0))
                list2.Bounds = gridRectWide
            End With
        End If
    End Sub

    Private Function GetCellRectangle(row As Integer, col As Integer) As Rectangle
        ' A cell is the overlap of a full row band and a full column band; a row at y 100–200 and
        ' a column at x 0–300 give the cell x 0–300, y 100–200.
        Return Rectangle.Intersect(C1Sizer1.Grid.Rows(row).Bounds, C1Sizer1.Grid.Columns(col).Bounds)
    End Function

    Private Sub SafeUpdateChartLayout(sender As Object, e As EventArgs)
        Try
            ' Any exception from the layout, such as a row or column index the sizer grid lacks,
            ' is dropped. If the chart's bounds were already set before the failure, they stay
            ' changed while the grid keeps its old bounds.
            UpdateChartLayout(Nothing, Nothing)
        Catch
        End Try
    End Sub

    Private Sub SafeSelectProdRateLabel(sender As Object, e As EventArgs)
        Try
            ' A failing Select is ignored so that moving focus can never break the event that
            ' triggered it.
            lblProdRate.Select()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnHelpClick(sender As Object, e As EventArgs)
        HilfeAufrufen()
    End Sub
End Class
End Namespace
