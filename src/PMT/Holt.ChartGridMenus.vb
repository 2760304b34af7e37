' Drives the grid and chart user interface of this form. On first show and whenever a sizer
' resizes, List1's columns split the client width evenly, and List2's first column fills its
' width. After each render of FlexChart1, an axis scrollbar is attached once, and it moves the
' x-axis range. Context menu items pass the chart or grid the menu was opened on to helpers that
' save, copy, print or export it. The zoom items double or halve the shared _period value.
Namespace PMT
Partial Public Class Holt
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Also called from OnSizerResized with Nothing for both arguments, so it must not use a or b.
    ''' </summary>
    Private Sub AutoSizeGridColumns(ByVal a As Object, ByVal b As System.EventArgs) Handles Me.Shown
        Dim spalte As Integer
        Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Me.List1
        For spalte = 0 To grd.Cols.Count - 1
            ' Each column gets an equal share of the width. For example, 601 px over 4 columns is
            ' 150.25, which CInt rounds to 150. With no columns, the loop body never runs, so
            ' nothing is divided by zero.
            grd.Cols(spalte).Width = CInt(grd.ClientSize.Width / grd.Cols.Count)
            grd.Cols(spalte).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Next
        grd = Nothing
        ' List2 needs at least one column here, because Cols(0) is read directly.
        Me.List2.Cols(0).Width = Me.List2.ClientSize.Width
    End Sub

    Private Sub OnExitClick(ByVal a As Object, ByVal b As System.EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' This runs after every render, so the Nothing checks matter: the scrollbar is created and its
    ''' handler added only once, and only while ZoomScrollbar is unset.
    ''' </summary>
    Public Sub SetupRangeSelector()
        If Me.RangeScrollbar Is Nothing Then
            If Me.ZoomScrollbar Is Nothing Then
                Me.RangeScrollbar = New C1.Win.Chart.Interaction.AxisScrollbar(Me.FlexChart1.AxisX)
                AddHandler RangeScrollbar.ValueChanged, AddressOf Me.OnRangeScrolled
            End If
        End If
    End Sub

    Private Sub OnRangeScrolled(ByVal a As Object, ByVal b As System.EventArgs)
        ' Copies the scrollbar's selected range to the axis limits, so the visible x range follows
        ' the thumb.
        Me.FlexChart1.AxisX.Min = Me.RangeScrollbar.LowerValue
        Me.FlexChart1.AxisX.Max = Me.RangeScrollbar.UpperValue
    End Sub


    Private Sub HandleNoOp(ByVal a As Object, ByVal b As System.EventArgs)
    End Sub


    ''' <summary>
    ''' Rendered fires repeatedly, and SetupRangeSelector ignores the calls after the first.
    ''' </summary>
    Private Sub OnChartRendered(ByVal a As Object, ByVal b As C1.Win.Chart.RenderEventArgs) Handles FlexChart1.Rendered
        SetupRangeSelector()
    End Sub

    ''' <summary>
    ''' Speichern Flexchart 
    ''' </summary>
    ''' <param name="flexchart">zu speicherndes Flexchart</param>
    Sub FlexchartSpeichern(flexchart As C1.Win.Chart.FlexChart)
        ' Writing happens only when the dialog returns OK and FlexChart1 is visible. The image
        ' itself comes from the chart passed in.
        Dim imageFormat As C1.Win.Chart.ImageFormat
        Dim sfd As New System.Windows.Forms.SaveFileDialog
        With sfd
            .Filter = GetResourceText(2558)
            .DefaultExt = GetResourceText(2622)
            .FileName = GetResourceText(2632)
            .OverwritePrompt = True
            .CheckPathExists = True
            .RestoreDirectory = False
            .ValidateNames = True
        End With
        Try
            If sfd.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK AndAlso Me.FlexChart1.Visible Then
                Dim Endung As String = System.IO.Path.GetExtension(sfd.FileName).TrimStart("."c)
                ' The format comes from the file extension, matched case-insensitively, so
                ' "PNG" and "png" both work. An extension that is no ImageFormat name makes
                ' Parse throw before the file is opened, and the Catch shows the message.
                imageFormat = CType(System.Enum.Parse(GetType(C1.Win.Chart.ImageFormat), Endung, True), C1.Win.Chart.ImageFormat)
                ' OpenFile creates or overwrites the chosen file. Using closes it even when
                ' SaveImage throws, and the Catch then shows the message.
                Using stream As System.IO.Stream = sfd.OpenFile
                    flexchart.SaveImage(stream, imageFormat, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Sub FlexchartClipboard(flexchart As C1.Win.Chart.FlexChart)

        Try
            ' The chart is rendered as PNG into memory. The stream is then rewound to 0 so
            ' Image.FromStream reads from the start rather than from the end of the written data.
            Dim stream As System.IO.Stream = New System.IO.MemoryStream
            flexchart.SaveImage(CType(stream, System.IO.Stream), C1.Win.Chart.ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
            stream.Position = 0
            Clipboard.SetImage(Image.FromStream(stream))
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub


    Sub FlexchartDrucken(flexchart As C1.Win.Chart.FlexChart)
        ' The page setup dialog is shown first, then the print setup dialog, and only then is the
        ' scale chosen. The first set flag decides, in the order fit, none, width, height. If no
        ' flag is set, scale keeps its default 0, the same value as the none branch.
        Dim printer As New C1.Chart.Printing.ChartPrinter(flexchart, False)
        ShowPageSetup(printer)
        ShowPrintSetup(printer)
        Dim scale As C1.Chart.Printing.ChartPrinter.PrintScale
        If Geometry.UiDefaults.ScaleToFitFlag Then
            scale = CType(1, C1.Chart.Printing.ChartPrinter.PrintScale)
        ElseIf Geometry.UiDefaults.ScaleNoneFlag Then
            scale = CType(0, C1.Chart.Printing.ChartPrinter.PrintScale)
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag Then
            scale = CType(3, C1.Chart.Printing.ChartPrinter.PrintScale)
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag Then
            scale = CType(2, C1.Chart.Printing.ChartPrinter.PrintScale)
        End If
        PrintChart(printer, scale)
    End Sub

    Private Sub OnSaveImageClick(ByVal a As Object, ByVal b As System.EventArgs) Handles BildSpeichernToolStripMenuItem.Click
        ' Ein Diagramm als Datei speichern
        FlexchartSpeichern(CType(Me.ContextMenuStrip2.SourceControl, C1.Win.Chart.FlexChart))
    End Sub

    Private Sub OnCopyImageClick(ByVal a As Object, ByVal b As System.EventArgs) Handles BildKopierenToolStripMenuItem.Click
        ' Kopieren des Diagrammes in die Zwischenablage (für weitere Bearbeitung)
        FlexchartClipboard(CType(Me.ContextMenuStrip2.SourceControl, C1.Win.Chart.FlexChart))
    End Sub

    Private Sub OnPrintImageClick(ByVal a As Object, ByVal b As System.EventArgs) Handles BildDruckenToolStripMenuItem.Click
        ' Drucken eines Diagrammes
        FlexchartDrucken(CType(Me.ContextMenuStrip2.SourceControl, C1.Win.Chart.FlexChart))
    End Sub

    Private Sub OnPrintClick(ByVal a As Object, ByVal b As System.EventArgs) Handles DruckenToolStripMenuItem.Click
        PrintGridReport(CType(Me.ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), GetResourceText(2540))
    End Sub

    Private Sub OnZoomInClick(ByVal a As Object, ByVal b As System.EventArgs) Handles PlusToolStripMenuItem.Click
        Try
            ' If FlexChart2 has no series, Series(0) throws into the empty Catch, and _period
            ' stays unchanged. For example, 4 becomes 8.
            Dim serie As C1.Win.Chart.Series = Me.FlexChart2.Series(0)

            _period *= 2
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnZoomOutClick(ByVal a As Object, ByVal b As System.EventArgs) Handles MinusToolStripMenuItem.Click
        Try

            Dim serie As C1.Win.Chart.Series = Me.FlexChart2.Series(0)

            ' Halving rounds to even: 6 gives 3, 5 gives 2.5 and then 2, and 3 gives 1.5 and then
            ' 2. Any value of 2 or below becomes 1.
            If _period > 2 Then
                _period /= 2
                _period = Math.Round(_period, 0)
            Else
                _period = 1
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnExcelSaveClick(ByVal a As Object, ByVal b As System.EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ExportGridToFile(CType(Me.ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), GetResourceText(2540))
    End Sub


    ''' <summary>
    ''' The row and column counts come from List1 or List2, matched by comparing the source
    ''' control's name with resource strings. If neither name matches, both counts stay 0 when
    ''' passed to fgKopieren.
    ''' </summary>
    Private Sub OnCopyClick(ByVal a As Object, ByVal b As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim hoch As Integer
        Dim spalte As Integer
        If Me.ContextMenuStrip1.SourceControl.Name = GetResourceText(31264) Then
            hoch = Me.List1.Rows.Count
            spalte = Me.List1.Cols.Count
        ElseIf Me.ContextMenuStrip1.SourceControl.Name = GetResourceText(20636) Then
            hoch = Me.List2.Rows.Count
            spalte = Me.List2.Cols.Count
        End If
        fgKopieren(CType(Me.ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), hoch, spalte)
    End Sub

    ''' <summary>
    ''' Picks its counts the same way as OnCopyClick, but hands them to fgKopierenTex instead.
    ''' </summary>
    Private Sub OnTexCopyClick(ByVal a As Object, ByVal b As System.EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim hoch As Integer
        Dim spalte As Integer
        If Me.ContextMenuStrip1.SourceControl.Name = GetResourceText(31264) Then
            hoch = Me.List1.Rows.Count
            spalte = Me.List1.Cols.Count
        ElseIf Me.ContextMenuStrip1.SourceControl.Name = GetResourceText(20636) Then
            hoch = Me.List2.Rows.Count
            spalte = Me.List2.Cols.Count
        End If
        fgKopierenTex(CType(Me.ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), hoch, spalte)
    End Sub

    Private Sub OnSizerResized(sender As Object, e As C1.Win.C1Sizer.C1SizerEventArgs)
        ' Reuses the column sizing done on first show, so the columns track the new width.
        AutoSizeGridColumns(Nothing, Nothing)
    End Sub

End Class
End Namespace
