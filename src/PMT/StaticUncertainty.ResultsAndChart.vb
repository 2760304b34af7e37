' Fills the form's result grid and chart and exports the chart. RecalculateResults writes a
' triangular table of FindeSicherheitsbestand values into StockBalanceGrid. Leaving the variation
' box rescales Capacities from BaseValues by Bound, calls Reset and returns to the first tab.
' BuildChartSeries plots Amounts, Adjustments and negated Buffer2 per period in ChartView. The fg3
' edit handlers set _autoScale before an edit and highlight the edited cell after it, and three
' menu items save, copy or print the rendered chart.
Namespace PMT
Partial Class StaticUncertainty
    Inherits System.Windows.Forms.Form

#Region "Felder"

#End Region

#Region "Subs und Funktionen"

    Private Sub RecalculateResults(ByVal quelle As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim iZeile As Integer
        Dim iSpalte As Integer
        Dim dWert As Double
        Dim sZeile As String

        iZeile = 1
        iSpalte = 3
        ' The grid is rebuilt from scratch: no fixed columns, one leading label column plus one
        ' column per period, and all old rows dropped before AddItem appends new ones.
        Me.StockBalanceGrid.Cols.Fixed = 0
        Me.StockBalanceGrid.Cols.Count = PeriodCount + 1
        Me.StockBalanceGrid.Rows.Count = 0
        sZeile = String.Empty

        ' The header row starts with an empty label cell, then each period number follows the
        ' separator from resource 5522, so AddItem spreads the string across the columns.
        For iSpalte = 1 To PeriodCount
            sZeile = sZeile & CStr(GetResource(5522)) & iSpalte.ToString()
        Next
        Me.StockBalanceGrid.AddItem(sZeile)

        ' Builds a lower-triangular table: row n holds n values, listed from
        ' FindeSicherheitsbestand(n, n) down to FindeSicherheitsbestand(1, n). With PeriodCount =
        ' 3, row 2 reads "2", value(2,2), value(1,2), and its last column stays empty.
        For iZeile = 1 To PeriodCount
            sZeile = iZeile.ToString()
            For iSpalte = iZeile To 1 Step -1
                dWert = FindeSicherheitsbestand(iSpalte, iZeile)
                sZeile = sZeile & CStr(GetResource(5522)) & dWert.ToString(CStr(GetResource(6982)))
            Next
            Me.StockBalanceGrid.AddItem(sZeile)
        Next
    End Sub

    Private Sub OnVariationBoxLeave(ByVal quelle As System.Object, ByVal e As System.EventArgs) Handles CVBox.Leave
        Dim iSpalte As Integer

        ' A value of exactly 1 returns before Reset, so capacities and the shown tab stay
        ' unchanged. Non-numeric text puts the current value back into the box.
        Try
            Bound = CDbl(Me.VariationBox.Text)
        Catch ex As Exception
            Me.VariationBox.Text = CStr(Bound)
            Exit Sub
        End Try
        ' Bound is already stored at this point, so the early exit keeps the new value while
        ' skipping the rescale.
        If Bound = 1 Then
            Exit Sub
        End If

        Try
            ' Only a fraction strictly between 0 and 1 scales the capacities, e.g. BaseValues(2) =
            ' 200 with Bound 0.25 gives Capacities(2) = 50. Zero, negative values and values above
            ' 1 clear every capacity to 0.
            If Bound > 0 And Bound < 1 Then
                For iSpalte = 1 To PeriodCount
                    Capacities(iSpalte) = BaseValues(iSpalte) * Bound
                Next
            Else
                For iSpalte = 1 To PeriodCount
                    Capacities(iSpalte) = 0
                Next
            End If
        Catch ex As Exception
        End Try

        Reset()
        Me.TabControl1.SelectedIndex = 0
    End Sub

    Private Sub OnResultGridBeforeEdit(ByVal quelle As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fg3.BeforeEdit
        ' _autoScale is set afresh before every fg3 edit, and it is True only when the edited cell
        ' is in row 1 of the FourthColumn column.
        If e.Row = 1 And e.Col = FourthColumn Then
            _autoScale = True
        Else
            _autoScale = False
        End If
    End Sub

    Private Sub StyleGridCell(ByVal quelle As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fg3.AfterEdit
        Dim iSpalte As Integer
        Dim iZeile As Integer
        Dim hlStyle As C1.Win.C1FlexGrid.CellStyle
        Dim oFlexgrid As C1.Win.C1FlexGrid.C1FlexGrid

        iZeile = e.Row
        iSpalte = e.Col
        oFlexgrid = CType(quelle, C1.Win.C1FlexGrid.C1FlexGrid)
        ' A style named by resource 292058 is added with a light blue background on each edit. It
        ' is applied only to the cell that was just edited.
        hlStyle = oFlexgrid.Styles.Add(CStr(GetResource(292058)))
        hlStyle.BackColor = Color.LightSkyBlue
        ' Highlighting needs a non-header row in the SampleCount column whose Amounts entry is
        ' positive. Grid row r is checked against Amounts(r - 1).
        If iZeile > 0 Then
            If iSpalte = SampleCount Then
                If Amounts(iZeile - 1) > 0 Then
                    oFlexgrid.SetCellStyle(e.Row, e.Col, hlStyle)
                End If
            End If
        End If
    End Sub

    Public Sub FlexchartSpeichern()
        Dim Titeldialog As SaveFileDialog

        Titeldialog = New SaveFileDialog
        Titeldialog.Filter = CStr(GetResource(2558))
        Titeldialog.DefaultExt = CStr(GetResource(2622))
        Titeldialog.FileName = CStr(GetResource(2632))
        Titeldialog.OverwritePrompt = True
        Titeldialog.CheckPathExists = True
        Titeldialog.RestoreDirectory = False
        Titeldialog.ValidateNames = True

        Try
            ' Nothing is written when the dialog is cancelled or when ChartView is hidden.
            If Titeldialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK AndAlso Me.ChartView.Visible Then
                Dim endung = System.IO.Path.GetExtension(Titeldialog.FileName).TrimStart(New Char() {"."c})
                Dim imgform As C1.Win.Chart.ImageFormat
                ' The extension, without its dot, is matched to the image format name ignoring
                ' case, e.g. "chart.PNG" gives Png, before the file is opened.
                imgform = CType([Enum].Parse(GetType(C1.Win.Chart.ImageFormat), CStr(endung), True), C1.Win.Chart.ImageFormat)
                ' The image format is resolved before the file is opened, so an unknown extension
                ' reaches the message box without a file being created. Using closes the stream
                ' even when SaveImage fails.
                Using stream As System.IO.Stream = Titeldialog.OpenFile()
                    Me.ChartView.SaveImage(stream, imgform, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Public Sub FlexchartClipboard()
        Try
            With Me.ChartView
                Dim stream = New System.IO.MemoryStream()
                .SaveImage(stream, C1.Win.Chart.ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
                ' SaveImage leaves the stream at its end. Rewinding to 0 lets Bitmap.FromStream
                ' read the PNG from its first byte.
                stream.Position = 0

                Clipboard.SetImage(System.Drawing.Bitmap.FromStream(stream))
            End With
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Public Sub FlexchartDrucken()
        ' PageSetup and PrintSetup show their dialogs before the print scale is chosen and
        ' PrintChart runs.
        Dim printer As New C1.Chart.Printing.ChartPrinter(Me.ChartView, False)
        printer.PageSetup()
        printer.PrintSetup()

        Dim p As C1.Chart.Printing.ChartPrinter.PrintScale
        ' The flags are checked in a fixed order of priority: Fit, then None, then ScaleToWidth,
        ' then ScaleToHeight. If none is set, p keeps the enum's default value.
        If Geometry.UiDefaults.ScaleToFitFlag Then
            p = C1.Chart.Printing.ChartPrinter.PrintScale.Fit
        ElseIf Geometry.UiDefaults.ScaleNoneFlag Then
            p = C1.Chart.Printing.ChartPrinter.PrintScale.None
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag Then
            p = C1.Chart.Printing.ChartPrinter.PrintScale.ScaleToWidth
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag Then
            p = C1.Chart.Printing.ChartPrinter.PrintScale.ScaleToHeight
        End If

        printer.PrintChart(p)
    End Sub

#End Region

    Private Sub OnSaveImageClick(sender As Object, e As EventArgs) Handles BildSpeichernToolStripMenuItem.Click
        FlexchartSpeichern()
    End Sub

    Private Sub OnCopyImageClick(sender As Object, e As EventArgs) Handles BildKopierenToolStripMenuItem.Click
        FlexchartClipboard()
    End Sub

    Private Sub OnPrintImageClick(sender As Object, e As EventArgs) Handles BildDruckenToolStripMenuItem.Click
        FlexchartDrucken()
    End Sub

    Private Sub BuildChartSeries()
        Dim iIndex As Integer
        Dim iAnzahl As Integer
        Dim positionen() As Double
        Dim werte() As Double
        Dim s1 As C1.Win.Chart.Series
        Dim s2 As C1.Win.Chart.Series
        Dim s3 As C1.Win.Chart.Series

        With Me.ChartView
            ' BeginUpdate and EndUpdate bracket every series and axis change, so the chart redraws
            ' once at the end instead of after each step.
            .BeginUpdate()
            .Series.Clear()
            .ContextMenuStrip = Me.ContextMenuStrip2

            ' The source arrays are 1-based over periods 1 to PeriodCount, and their values are
            ' copied into 0-based arrays. With PeriodCount = 0, the arrays are empty and the
            ' series get no points.
            iAnzahl = PeriodCount
            ReDim positionen(iAnzahl - 1)
            ReDim werte(iAnzahl - 1)

            ' positionen anlegen
            s1 = New C1.Win.Chart.Series
            For iIndex = 1 To iAnzahl
                ' Each period's X position is its period number, so bars line up with the axis
                ' ticks set by MajorUnit = 1.
                positionen(iIndex - 1) = iIndex
                werte(iIndex - 1) = Amounts(iIndex)
            Next
            With s1
                .ChartType = C1.Chart.ChartType.Column
                .SetData(positionen, werte)
                .Style.FillColor = Color.CornflowerBlue
                .Name = Localization.SharedState.AmountsSeriesText
            End With
            .Series.Add(s1)

            s2 = New C1.Win.Chart.Series
            For iIndex = 1 To iAnzahl
                positionen(iIndex - 1) = iIndex
                werte(iIndex - 1) = Adjustments(iIndex)
            Next
            With s2
                .ChartType = C1.Chart.ChartType.Column
                .SetData(positionen, werte)
                .Style.FillColor = Color.LightGreen
                .Name = Localization.SharedState.AdjustmentsSeriesText
            End With
            .Series.Add(s2)

            s3 = New C1.Win.Chart.Series
            For iIndex = 1 To iAnzahl
                positionen(iIndex - 1) = iIndex
                ' Buffer values are negated, so a Buffer2(1) of 5 is drawn as a bar down to -5 at
                ' position 1, below the Amounts and Adjustments bars.
                werte(iIndex - 1) = -Buffer2(iIndex)
            Next
            With s3
                .ChartType = C1.Chart.ChartType.Column
                .SetData(positionen, werte)
                .Style.FillColor = Color.OrangeRed
                .Name = Localization.SharedState.BufferSeriesText
            End With
            .Series.Add(s3)

            .Header.Content = ""
            .Margin = New Padding(50)
            .Legend.Position = C1.Chart.Position.Left

            ' X-Achse
            With .AxisX
                .Title = Localization.SharedState.XAxisTitleText
                .Format = CStr(GetResource(2254))
                .AxisLine = True
                .MajorUnit = 1
                .TitleStyle.Font = New System.Drawing.Font(CStr(GetResource(20818)), 14.0F, System.Drawing.FontStyle.Regular)
                .MajorGrid = True
            End With

            ' Y-Achse
            With .AxisY
                .Title = Localization.SharedState.YAxisTitleText
                .Format = CStr(GetResource(6572))
                .AxisLine = True
                .LabelAlignment = C1.Chart.AxisLabelAlignment.Center
                .TitleStyle.Font = New System.Drawing.Font(CStr(GetResource(20818)), 14.0F, System.Drawing.FontStyle.Regular)
            End With

            .EndUpdate()
        End With

    End Sub

End Class
End Namespace
