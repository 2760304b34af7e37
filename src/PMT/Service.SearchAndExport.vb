' Searches a grid for a typed prefix and marks the match with a highlight and a line on a chart.
' It also exports the grid and the chart from context menus, validates the sigma box and adjusts
' the layout on resize. Typing in txtSearch or clicking Button1 scans ItemList, highlights the
' first matching row and adds a three-point series to FlexChart1 after Bild() runs. Grid menu
' items pass whichever grid opened ContextMenuStrip1 to shared helpers. The chart save, clipboard
' and print actions each go through a public method that the menu handlers only call. Calculation
' repeats a sigma check, then cuts the grid back to its header row before CalculateTable refills
' it.
Namespace PMT
Partial Class Service
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every keystroke in txtSearch as well as on Button1. Only the first data row whose
    ''' column 0 text starts with the search text counts.
    ''' </summary>
    Private Sub CreateChartFromGrid(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged, Button1.Click
        Dim xValue As Double, yValue As Double, startValue As Double, endValue As Double
        Dim prefix As String
        Dim found As Boolean
        Dim row As Integer
        Dim range As C1.Win.C1FlexGrid.CellRange
        Dim lastRow As Integer
        Dim chart As C1.Win.Chart.FlexChart
        Dim yValues As Double()

        ' The style is added under a name loaded from resources, and the same name retrieves it
        ' again when the matched row is styled.
        Dim highlight As C1.Win.C1FlexGrid.CellStyle = ItemList.Styles.Add(LoadStringResource(42252))
        highlight.BackColor = Color.Yellow
        highlight.ForeColor = Color.Black
        prefix = txtSearch.Text
        found = False
        ' Every cell, header included, is repainted with the white color first, so a highlight
        ' from an earlier search does not stay.
        range = ItemList.GetCellRange(0, 0, ItemList.Rows.Count - 1, ItemList.Cols.Count - 1)
        range.StyleNew.BackColor = GetWhiteColor()

        ' Starting at 1 skips header row 0. Exit For leaves row on the match, and the row is used
        ' again after the loop.
        For row = 1 To ItemList.Rows.Count - 1
            If Mid(CStr(ItemList(row, 0)), 1, Len(prefix)) = prefix Then
                lastRow = ItemList.Rows.Count - 1
                ' _interactionState picks the y column: states 0 and 3 read column 2, states 1 and
                ' 2 read column 1. Any other state leaves all four values at 0 but still counts as
                ' found.
                Select Case _interactionState
                    Case 0, 3
                        ' CDbl raises an exception here when the matched cell is not numeric, and
                        ' this part of the handler has no Try block.
                        xValue = CDbl(ItemList(row, 0))
                        yValue = CDbl(ItemList(row, 2))
                        ' An empty or non-numeric start box reads as 0.
                        startValue = If(IsNumeric(Me.txtStart.Text), CDbl(Me.txtStart.Text), 0)
                        ' endValue comes from the same column in the last grid row, not from the
                        ' matched row.
                        endValue = CDbl(ItemList(lastRow, 2))
                    Case 1, 2
                        xValue = CDbl(ItemList(row, 0))
                        yValue = CDbl(ItemList(row, 1))
                        startValue = If(IsNumeric(Me.txtStart.Text), CDbl(Me.txtStart.Text), 0)
                        endValue = CDbl(ItemList(lastRow, 1))
                End Select
                found = True
                Exit For
            End If
        Next

        If found Then
            range = ItemList.GetCellRange(row, 0, row, ItemList.Cols.Count - 1)
            range.Style = ItemList.Styles(LoadStringResource(42252))
            ' Scrolls the grid so the highlighted row is visible.
            ItemList.ShowCell(row, 0)
            Bild()
            chart = FlexChart1
            ' Any exception while building or adding the series is discarded, so the grid
            ' highlight remains even when no line is drawn.
            Try
                Dim series As New C1.Win.Chart.Series()
                ' The three points draw a step: a horizontal run at the matched y, then a vertical
                ' run to the last row's value. Example: start box 0, x=5, y=0.8 and last value 1.0
                ' give (0,0.8), (5,0.8) and (5,1.0).
                Dim xValues As Double() = New Double(2) {}
                yValues = New Double(2) {}
                xValues(0) = startValue
                yValues(0) = yValue
                xValues(1) = xValue
                yValues(1) = yValue
                xValues(2) = xValue
                yValues(2) = endValue
                series.BindingX = LoadStringResource(57636)
                series.Binding = LoadStringResource(41054)
                series.SetData(xValues, yValues)
                series.ChartType = C1.Chart.ChartType.LineSymbols
                ' Symbol size 0 hides the markers, so only the connecting line shows.
                series.SymbolSize = 0
                chart.Series.Add(series)
                chart.EndUpdate()
            Catch ex As Exception
            End Try
            chart = Nothing
        End If
    End Sub

    Private Sub OnSplitterMoved(ByVal sender As System.Object, ByVal e As C1.Win.C1Sizer.C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
        ' Column widths are refitted whenever the sizer splitter moves.
        AutoSizeColumns(Nothing, Nothing)
    End Sub

    Private Sub OnNoOpEvent(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ValidateSigmaBox(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSigma.Leave
        ' Val reads empty or non-numeric text as 0, so such input also fails this check. Focus
        ' returns to the box with its text selected, ready to be retyped.
        If Val(txtSigma.Text) < 0.0005 Then
            FocusControl(txtSigma)
            txtSigma.SelectAll()
        End If
    End Sub

    Private Sub OnExcelSaveClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelSaveToolStripMenuItem.Click
        ' SourceControl is the control that opened the menu, so one menu serves several grids. The
        ' cast fails if that control is not a C1FlexGrid.
        fgAlsExcelSpeichern(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), LoadStringResource(2540))
    End Sub

    Private Sub OnPrintClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        fgDrucken(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), LoadStringResource(2540))
    End Sub

    Private Sub OnTexCopyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TeXClipboardToolStripMenuItem.Click
        Dim rowCount As Integer, colCount As Integer
        ' Full row and column counts are passed only when the menu came from the grid whose name
        ' matches the resource string. For any other grid both counts stay 0.
        If ContextMenuStrip1.SourceControl.Name = LoadStringResource(32454) Then
            rowCount = ItemList.Rows.Count
            colCount = ItemList.Cols.Count
        End If
        fgKopierenTex(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
    End Sub

    Private Sub OnCopyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Dim rowCount As Integer, colCount As Integer
        ' Same source-grid check as the TeX copy, feeding the plain copy helper.
        If ContextMenuStrip1.SourceControl.Name = LoadStringResource(32454) Then
            rowCount = ItemList.Rows.Count
            colCount = ItemList.Cols.Count
        End If
        fgKopieren(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
    End Sub

    '***********************************************************************************************
    '* Diese Funktion dient der Speicherung des Flexcharts (Diagramm) im Dateisystem
    '***********************************************************************************************
    Public Sub FlexchartSpeichern()
        Dim saveFile As New SaveFileDialog, imageFormat As C1.Win.Chart.ImageFormat
        saveFile.Filter = LoadStringResource(2558)
        saveFile.DefaultExt = LoadStringResource(2622)
        saveFile.FileName = LoadStringResource(2632)
        saveFile.OverwritePrompt = True
        saveFile.CheckPathExists = True
        saveFile.RestoreDirectory = False
        saveFile.ValidateNames = True

        Try
            ' The dialog appears even when the chart is hidden, but nothing is written unless
            ' FlexChart1 is visible.
            If saveFile.ShowDialog(Me) = DialogResult.OK AndAlso FlexChart1.Visible Then
                ' The extension is taken without its dot. If it names no ImageFormat member,
                ' Enum.Parse throws and the message box shows the error.
                Dim objImgFormat As Object = System.IO.Path.GetExtension(saveFile.FileName).TrimStart("."c)
                ' The image format is taken from the file extension, ignoring case, before the file is opened.
                imageFormat = CType([Enum].Parse(GetType(C1.Win.Chart.ImageFormat), CStr(objImgFormat), True), C1.Win.Chart.ImageFormat)
                ' Using closes the file stream even if SaveImage fails.
                Using objStream As System.IO.Stream = saveFile.OpenFile
                    FlexChart1.SaveImage(objStream, imageFormat, Geometry.UiDefaults.DefaultDpi, Geometry.UiDefaults.DefaultDpiY)
                End Using
            End If
        Catch exc As Exception
            MessageBox.Show(Me, exc.Message)
        End Try
    End Sub

    Public Sub FlexchartClipboard()
        Try
            Dim objStream As New System.IO.MemoryStream
            FlexChart1.SaveImage(objStream, C1.Win.Chart.ImageFormat.Png, Geometry.UiDefaults.DefaultDpi, Geometry.UiDefaults.DefaultDpiY)
            ' The stream is rewound so Image.FromStream reads the PNG from its first byte.
            objStream.Position = 0
            Clipboard.SetImage(System.Drawing.Image.FromStream(objStream))
        Catch exc As Exception
            MessageBox.Show(Me, exc.Message)
        End Try
    End Sub

    Public Sub FlexchartDrucken()
        Dim ChartDruck As New C1.Chart.Printing.ChartPrinter(FlexChart1, False)
        ' The page setup dialog comes first, then the print setup dialog, and both work on the
        ' same printer object.
        ShowChartPageSetup(ChartDruck)
        ShowChartPrintSetup(ChartDruck)

        Dim proportional As C1.Chart.Printing.ChartPrinter.PrintScale
        ' The flags are checked in the order Fit, None, Width, Height, so the first one set wins.
        ' If none is set, proportional keeps the enum's default value.
        If Geometry.UiDefaults.ScaleToFitFlag Then
            proportional = C1.Chart.Printing.ChartPrinter.PrintScale.Fit
        ElseIf Geometry.UiDefaults.ScaleNoneFlag Then
            proportional = C1.Chart.Printing.ChartPrinter.PrintScale.None
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag Then
            proportional = C1.Chart.Printing.ChartPrinter.PrintScale.Width
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag Then
            proportional = C1.Chart.Printing.ChartPrinter.PrintScale.Height
        End If

        PrintChartWithScale(ChartDruck, proportional)
    End Sub

    '***********************************************************************************************
    '* Das folgende Modul lädt bei Klick auf "Speichern unter..." einen Dialog
    '* für die Speicherung in unterschiedlichen Dateiformaten
    '***********************************************************************************************
    Private Sub OnSaveChartClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveImageToolStripMenuItem.Click
        ' The three chart menu handlers delegate to the public methods, which can also be called
        ' from outside the form.
        Call FlexchartSpeichern()
    End Sub

    '***********************************************************************************************
    '* Das Dahinterliegende Modul ist für das Kopieren des Charts in die Zwischenablage verantwortlich
    '***********************************************************************************************
    Private Sub OnCopyChartClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyImageToolStripMenuItem.Click
        Call FlexchartClipboard()
    End Sub

    '***********************************************************************************************
    '* Das Dahinterliegende Modul ist für das Drucken eines Charts verantwortlich
    '***********************************************************************************************
    Private Sub OnPrintChartClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintImageToolStripMenuItem.Click
        Call FlexchartDrucken()
    End Sub

    Private Sub OnCalculateClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BerechnenToolStripMenuItem.Click
        ' This uses a different threshold from ValidateSigmaBox.
        If Val(txtSigma.Text) < 0.001 Then
            FocusControl(txtSigma)
            txtSigma.SelectAll()
        Else
            ' Keeping only row 0, the header row, clears the earlier results before CalculateTable
            ' adds new rows.
            ItemList.Rows.Count = 1
            CalculateTable()
            ItemList.EndUpdate()
        End If
    End Sub

    Private Sub OnPlaceholderClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub OnPlaceholderLoad(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub OnFormResize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Resizing is ignored when the primary screen is taller than it is wide.
        If Screen.PrimaryScreen.Bounds.Height > Screen.PrimaryScreen.Bounds.Width Then Exit Sub
        ' Below 900 pixels of form width, the sizer's first column is fixed at 300 and the grid
        ' columns are refitted.
        If Me.Width < 900.0 Then
            C1Sizer1.Grid.Columns(0).Size = 300
            AutoSizeColumns(Nothing, Nothing)
        End If
    End Sub
End Class
End Namespace
