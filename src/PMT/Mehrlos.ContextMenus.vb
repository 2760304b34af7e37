Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class Mehrlos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when a cell edit in the grid is committed. The editor text is first checked as a
    ''' Single, then stored in one of five row-indexed arrays chosen by column, after which the
    ''' Gantt and chart are cleared. Invalid text keeps the cell in edit with an error shown.
    ''' </summary>
    Private Sub GridValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles glsys.ValidateEdit
        Dim Zeile As Integer
        Dim Spalte As Integer

        ' Because `And` needs both parts, only the corner cell (0,0) is skipped. Header row 0 in
        ' column 2, for example, still goes on to be validated.
        If e.Col = 0 And e.Row = 0 Then Exit Sub
        ' Rows past _maxAllowedValue return without setting e.Cancel, so their edit is accepted
        ' but neither validated nor stored.
        If e.Row > _maxAllowedValue Then Exit Sub

        ' Any old message is cleared first, so a corrected value removes the earlier error.
        ErrorProvider1.SetError(CType(sender, Control), "")
        Try
            ' Parse works only as a check. On non-numeric text it throws into the Catch before any
            ' array changes. The editor is reached by late binding because sender is typed Object.
            Single.Parse(CStr(CallByName(CallByName(sender, "Editor", CallType.Get), "Text", CallType.Get)))
            Zeile = e.Row
            Spalte = e.Col
            ' The row is used directly as the array index, so an edit in row 3, column 2 stores to
            ' _baseValues(3). Other columns store nothing but still trigger the reset below.
            Select Case Spalte
                Case 1
                    _columnWidths(Zeile) = CSng(CStr(CallByName(CallByName(sender, "Editor", CallType.Get), "Text", CallType.Get)))
                Case 2
                    _baseValues(Zeile) = CSng(CStr(CallByName(CallByName(sender, "Editor", CallType.Get), "Text", CallType.Get)))
                Case 3
                    _meanValues(Zeile) = CSng(CStr(CallByName(CallByName(sender, "Editor", CallType.Get), "Text", CallType.Get)))
                Case 4
                    _medianValues(Zeile) = CSng(CStr(CallByName(CallByName(sender, "Editor", CallType.Get), "Text", CallType.Get)))
                Case 5
                    _rangeValues(Zeile) = CSng(CStr(CallByName(CallByName(sender, "Editor", CallType.Get), "Text", CallType.Get)))
            End Select
            ' Each accepted edit resets and refreshes the Gantt, hides it and clears the chart
            ' series. This keeps output built from the earlier inputs off screen. Button1's text
            ' becomes the suffix, and the Gantt export handlers below test that text for
            ' ExportMarker.
            ResetGantt(POMGantt1)
            RefreshGantt(POMGantt1)
            POMGantt1.Visible = False
            DataFlexChart.Series.Clear()
            Button1.Text = "" & Localization.SharedState.ButtonSuffix
        Catch ex As Exception
            ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.InvalidValueMessage)
            ' The editor is emptied and the edit is cancelled, so the cell stays in edit mode and
            ' the user must type a new value.
            CallByName(CallByName(sender, "Editor", CallType.Get), "Text", CallType.Let, "")
            e.Cancel = True
        End Try
    End Sub

    ''' <summary>
    ''' Prints whichever grid the context menu was opened on. The cast means the menu has to come
    ''' from a C1FlexGrid.
    ''' </summary>
    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
        PrintGrid(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        SaveGridAsExcel(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    ''' <summary>
    ''' Takes row and column counts by the source control's name and passes them to CopyGrid. If no
    ''' branch matches, Zeilen and Spalten keep their default 0.
    ''' </summary>
    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim Zeilen As Integer
        Dim Spalten As Integer

        If ContextMenuStrip1.SourceControl.Name = "" Then
            Zeilen = ResourceList.Rows.Count
            Spalten = ResourceList.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            Zeilen = Glsys.Rows.Count
            Spalten = Glsys.Cols.Count
        End If
        CopyGrid(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), Zeilen, Spalten)
    End Sub

    ''' <summary>
    ''' Uses the same count selection as OnCopyClick but produces TeX output through CopyGridAsTex.
    ''' </summary>
    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim Zeilen As Integer
        Dim Spalten As Integer

        If ContextMenuStrip1.SourceControl.Name = "" Then
            Zeilen = ResourceList.Rows.Count
            Spalten = ResourceList.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            Zeilen = Glsys.Rows.Count
            Spalten = Glsys.Cols.Count
        End If
        CopyGridAsTex(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), Zeilen, Spalten)
    End Sub

    ''' <summary>
    ''' Saves only when the dialog returns OK and the chart is visible. Render size comes from
    ''' Geometry.UiDefaults, and any exception ends up as a message box.
    ''' </summary>
    Public Sub FlexchartSpeichern()
        Dim SaveFileDialog1 As SaveFileDialog
        Dim imageFormat As C1.Win.Chart.ImageFormat

        SaveFileDialog1 = New SaveFileDialog
        SaveFileDialog1.Filter = ""
        SaveFileDialog1.DefaultExt = ""
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.OverwritePrompt = True
        SaveFileDialog1.CheckPathExists = True
        SaveFileDialog1.RestoreDirectory = False
        SaveFileDialog1.ValidateNames = True
        Try
            If SaveFileDialog1.ShowDialog(Me) = DialogResult.OK AndAlso DataFlexChart.Visible Then
                Dim extension As Object = IO.Path.GetExtension(SaveFileDialog1.FileName).TrimStart("."c)
                ' The format comes from the file extension and is matched case-insensitively,
                ' for example "chart.png" gives "png" and then ImageFormat.Png. An unknown
                ' extension throws before the file is opened, and the Catch below shows the error.
                imageFormat = CType([Enum].Parse(GetType(C1.Win.Chart.ImageFormat), CStr(extension), True), C1.Win.Chart.ImageFormat)
                ' OpenFile creates or overwrites the chosen file. Using closes it even if
                ' SaveImage throws.
                Using fileStream As IO.Stream = SaveFileDialog1.OpenFile()
                    DataFlexChart.SaveImage(fileStream, imageFormat, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Renders the chart as PNG into memory and places it on the clipboard as an image.
    ''' </summary>
    Public Sub FlexchartClipboard()
        Try
            Dim s As Object = New IO.MemoryStream()
            DataFlexChart.SaveImage(CType(s, IO.Stream), C1.Win.Chart.ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
            ' SaveImage leaves the stream at its end. Rewinding to 0 lets Image.FromStream read
            ' the PNG from its first byte.
            CType(s, IO.Stream).Position = 0
            Clipboard.SetImage(Image.FromStream(CType(s, IO.Stream)))
        Catch e As Exception
            MessageBox.Show(Me, e.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows page setup, then print setup, and prints with a scale taken from the first flag that
    ''' is set, checked in the order Fit, None, Width, Height.
    ''' </summary>
    Public Sub FlexchartDrucken()
        Dim printer As New C1.Chart.Printing.ChartPrinter(DataFlexChart, False)
        ShowChartPrinterPageSetup(printer)
        ShowChartPrinterPrintSetup(printer)
        Dim scale As C1.Chart.Printing.ChartPrinter.PrintScale
        If Geometry.UiDefaults.ScaleToFitFlag Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.Fit
        ElseIf Geometry.UiDefaults.ScaleNoneFlag Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.None
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.Width
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.Height
        End If
        PrintChartWithScale(printer, scale)
    End Sub

    Private Sub OnSaveImageClick(ByVal sender As Object, ByVal e As EventArgs) Handles BildSpeichernToolStripMenuItem.Click
        FlexchartSpeichern()
    End Sub

    Private Sub OnCopyImageClick(ByVal sender As Object, ByVal e As EventArgs) Handles BildKopierenToolStripMenuItem.Click
        FlexchartClipboard()
    End Sub

    Private Sub OnPrintImageClick(ByVal sender As Object, ByVal e As EventArgs) Handles BildDruckenToolStripMenuItem.Click
        FlexchartDrucken()
    End Sub

#Region "Gantt-Methoden"

    ''' <summary>
    ''' Both Gantt menu items only delegate to the Public methods, so the same save and copy actions
    ''' can be called from outside the menus.
    ''' </summary>
    Private Sub OnGanttSaveClick(ByVal sender As Object, ByVal e As EventArgs) Handles GanttChartSpeichernToolStripMenuItem.Click
        POMGanttSpeichern()
    End Sub

    Private Sub OnGanttCopyClick(ByVal sender As Object, ByVal e As EventArgs) Handles GanttChartkopierenToolStripMenuItem.Click
        POMGanttKopieren()
    End Sub

    ''' <summary>
    ''' Copies the POMGantt1 chart to the clipboard through CopyGanttToClipboard.
    ''' </summary>
    Public Sub POMGanttKopieren()
        CopyGanttToClipboard(POMGantt1)
    End Sub

#End Region

    ''' <summary>
    ''' Works only once Button1's text contains ExportMarker. It then exports the report into the
    ''' user's Documents folder, with no dialog.
    ''' </summary>
    Private Sub OnGanttPrintClick(sender As Object, e As EventArgs) Handles GanttChartdruckenToolStripMenuItem.Click
        Dim Speicherordner As Object

        If Button1.Text.Contains(Localization.SharedState.ExportMarker) Then
            ' True marks a direct export to the Documents folder. OnGanttSvgSaveClick sets it to False
            ' instead.
            _exportRequested = True
            Speicherordner = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & ""
            ExportReport(CStr(Speicherordner))
        End If
    End Sub

    ''' <summary>
    ''' Has the same ExportMarker gate as OnGanttPrintClick but lets the user choose the target
    ''' file. _exportRequested becomes False before the dialog opens, so it stays False even if the
    ''' user cancels.
    ''' </summary>
    Private Sub OnGanttSvgSaveClick(sender As Object, e As EventArgs) Handles GanttChartSpeichernToolStripMenuItemSVG.Click
        Dim SaveFileDialog1 As SaveFileDialog

        If Not Button1.Text.Contains(Localization.SharedState.ExportMarker) Then Exit Sub
        _exportRequested = False
        SaveFileDialog1 = New SaveFileDialog
        SaveFileDialog1.Filter = ""
        SaveFileDialog1.DefaultExt = ""
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.OverwritePrompt = True
        SaveFileDialog1.CheckPathExists = True
        SaveFileDialog1.RestoreDirectory = False
        SaveFileDialog1.ValidateNames = True
        If SaveFileDialog1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        ' The dialog result is checked first, so a hidden Gantt leaves silently only after a path
        ' has been chosen.
        If Not POMGantt1.Visible Then Exit Sub
        ' FilterIndex is 1-based in SaveFileDialog and selects the format before ExportReport
        ' writes to the chosen file.
        GetImageFormat(SaveFileDialog1.FilterIndex)
        ExportReport(SaveFileDialog1.FileName)
    End Sub

End Class
End Namespace
