' Builds a stacked two-series bar chart from the threshold array and lets the user save it as an
' image file or copy it to the clipboard. Both exports render whatever series FlexChart1 currently
' holds, which LastBild fills, at the width and height from AppResources.FontDefaults. The grid
' context-menu handlers look up the grid that opened ContextMenuStrip1 and pass it, with row and
' column counts chosen by its name, to helper routines. The remaining routines export or print the
' AddFlow1 diagram.
Imports C1.Win.Chart
Imports C1.Win.C1FlexGrid
Imports System.IO

Namespace PMT
Partial Public Class flabgl
    Inherits System.Windows.Forms.Form

    'Variablen zum füllen der Statistik

    Public Sub LastBild()

        Dim inc As Integer
        Dim fch As FlexChart
        Dim s1, s4 As Series
        Dim datx() As Double
        Dim dat() As Double
        Dim daty() As Double
        Dim m As Integer

        Dim s2, s3 As Series

        fch = FlexChart1
        ' Clearing first keeps repeated calls from stacking new series on top of the ones added by
        ' an earlier call.
        FlexChart1.Series.Clear()

        s1 = New Series
        s4 = New Series

        fch.Header.Content = ResourceKeys.CellText.ChartTitle
        fch.ContextMenuStrip = ContextMenuStrip2
        fch.Padding = New System.Windows.Forms.Padding(50)

        ' ReDim takes an upper bound, so each array has ThresholdIndex + 1 slots. The loop fills
        ' only 1 to m, so slot 0 stays at x = 0, y = 0 in both series.
        ReDim datx(ThresholdIndex)
        ReDim dat(ThresholdIndex)
        ReDim daty(ThresholdIndex)
        m = ThresholdIndex
        For inc = 1 To m
            datx(inc) = inc
            ' The first series holds the gap up to _threshold2, so the stacked bar always totals
            ' _threshold2. For example, with _threshold2 = 100 and Thresholds(3) = 30, bar 3 gets
            ' 70 here and 30 in the second series, reaching 100.
            dat(inc) = _threshold2 - Thresholds(inc)
            daty(inc) = Thresholds(inc)
        Next inc

        ' s2 is only a second reference to s1. Setting s2 to Nothing below clears that reference,
        ' while s1 still points to the configured series that is added to the chart.
        s2 = s1
        s2.SetData(datx, dat)
        s2.Name = ResourceKeys.CellText.FirstSeriesName
        s2.Style.FillColor = GetDefaultFillColor()
        s2 = Nothing

        s3 = s4
        s3.SetData(datx, daty)
        s3.Name = ResourceKeys.CellText.SecondSeriesName
        s3.Style.FillColor = Color.LightGreen
        s3 = Nothing

        fch.Series.Add(s1)
        fch.Series.Add(s4)

        ' Stacking is what puts the second series on top of the first, so the bars sum as traced
        ' above instead of standing side by side.
        fch.Stacking = C1.Chart.Stacking.Stacked

        With fch.AxisX
            .Title = GetLookupItem(31796)
            .Format = GetLookupItem(2254)
            .TitleStyle.Font = New System.Drawing.Font("Arial", 12, FontStyle.Regular)
            .AxisLine = False
            ' Starting at 0.5 keeps the unused slot-0 point at x = 0 out of view and leaves half a
            ' unit of margin before bar 1.
            .Min = 0.5
        End With

        With fch.AxisY
            .Title = ResourceKeys.CellText.ChartTitle
            .Format = GetLookupItem(2254)
            .AxisLine = False
            .MajorTickMarks = C1.Chart.TickMark.Outside
            .LabelAlignment = C1.Chart.AxisLabelAlignment.Center
            .TitleStyle.Font = New System.Drawing.Font("Arial", 12, FontStyle.Regular)
        End With

        fch = Nothing

    End Sub

    ' *************************************************
    ''' <summary>Save the chart as image.</summary>
    Public Sub FlexchartSpeichern()
        Dim sd As New SaveFileDialog()
        With sd
            .Filter = "Image files (*.png)|*.png"
            .DefaultExt = GetLookupItem(2622)
            .FileName = GetLookupItem(2632)
            .OverwritePrompt = True
            .CheckPathExists = True
            .RestoreDirectory = False
            .ValidateNames = True
            Try
                ' Nothing is written unless the user confirms the dialog and the chart is visible.
                ' A hidden chart is skipped silently, even after a file name was chosen.
                If .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK AndAlso FlexChart1.Visible Then
                    ' The extension loses its dot, so "result.png" yields "png" for the enum
                    ' parse.
                    Dim format2 As String = Path.GetExtension(sd.FileName).TrimStart("."c)
                    Dim format As ImageFormat

                    ' The parse ignores case, so "PNG" and "png" both match. An extension that
                    ' is not an ImageFormat member throws before the file is opened, and the catch
                    ' below shows it.
                    format = CType([Enum].Parse(GetType(ImageFormat), format2, True), ImageFormat)

                    ' OpenFile opens the chosen path. Using closes the stream once the image is
                    ' written, even if SaveImage throws.
                    Using stream As Stream = sd.OpenFile()

                        ' im stream wird die 'Datei' gespeichert
                        FlexChart1.SaveImage(stream, format, AppResources.FontDefaults.Width, AppResources.FontDefaults.Height)
                    End Using
                End If
            Catch ex As Exception
                Dim ffff As Exception = ex
                MessageBox.Show(Me, ex.Message)
            End Try
        End With

    End Sub

    ''' <summary>Copy the chart to the Windows clipboard.</summary>
    Public Sub FlexchartClipboard()
        Try
            Dim stream As Object = New MemoryStream()

            FlexChart1.SaveImage(stream, ImageFormat.Png, AppResources.FontDefaults.Width, AppResources.FontDefaults.Height)
            ' SaveImage leaves the position at the end of the written data, so the stream must be
            ' rewound before Image.FromStream reads it.
            CType(stream, Stream).Position = 0
            Clipboard.SetImage(Image.FromStream(CType(stream, Stream)))

        Catch ex As Exception
            Dim ffff As Exception = ex
            MessageBox.Show(Me, ex.Message)
        End Try

    End Sub

    Public Sub FlexchartDrucken()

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

    ''' <summary>
    ''' The grid that opened the context menu is cast to C1FlexGrid and passed to the helper with
    ''' the same lookup value that OnExcelSaveClick uses.
    ''' </summary>
    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
        SetHelperValue(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), GetLookupItem(2540))
    End Sub

    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        SetHelperTarget(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), GetLookupItem(2540))
    End Sub

    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        ' The upper-cased control name picks the row and column counts. If the name matches none
        ' of the four lookup values, nothing happens.
        Dim S As String = ContextMenuStrip1.SourceControl.Name.ToUpper()
        Select Case S
            Case CStr(GetLookupItem(61274))
                ApplyHelperRange(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), _maxIndex + 1, _maxIndex + 2)
            Case CStr(GetLookupItem(61288))
                ApplyHelperRange(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), _maxIndex + 1, 3)
            Case CStr(GetLookupItem(61302))
                ApplyHelperRange(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), list2.Rows.Count, list2.Cols.Count)
            Case CStr(GetLookupItem(61316))
                ApplyHelperRange(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), list2.Rows.Count, fgProt.Cols.Count)
        End Select
    End Sub

    ''' <summary>
    ''' This handler mirrors OnTexCopyClick except in the second case, which here takes list1's
    ''' actual row and column counts instead of _maxIndex + 1 and 3.
    ''' </summary>
    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim S As String = ContextMenuStrip1.SourceControl.Name.ToUpper()
        Select Case S
            Case CStr(GetLookupItem(61274))
                ApplyHelperOffset(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), _maxIndex + 1, _maxIndex + 2)
            Case CStr(GetLookupItem(61288))
                ApplyHelperOffset(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), list1.Rows.Count, list1.Cols.Count)
            Case CStr(GetLookupItem(61302))
                ApplyHelperOffset(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), list2.Rows.Count, list2.Cols.Count)
            Case CStr(GetLookupItem(61316))
                ApplyHelperOffset(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), list2.Rows.Count, fgProt.Cols.Count)
        End Select
    End Sub


    Public Sub afChartSpeichern()
        afsaveImageAs()
    End Sub
    Public Sub afChartClipboard()

        Dim met As System.Drawing.Imaging.Metafile

        ' Every item is locked and selected before ExportMetafile runs. The loop after the
        ' clipboard copy sets every item back to unselected and unlocked, whatever state it had
        ' before.
        For Each i As Lassalle.Flow.Item In AddFlow1.Items
            i.Locked = True
            i.Selected = True
        Next
        met = AddFlow1.ExportMetafile(True, True, False)

        CopyMetafileToClipboard(Me.Handle, met)
        For Each i As Lassalle.Flow.Item In AddFlow1.Items
            i.Selected = False
            i.Locked = False
        Next

    End Sub

    ''' <summary>
    ''' Returns the size from AppResources.FontDefaults, or Size.Empty (0 × 0) if reading it throws.
    ''' </summary>
    Public Function getSize() As System.Drawing.Size
        Dim size1 As System.Drawing.Size = System.Drawing.Size.Empty
        Try
            size1.Width = AppResources.FontDefaults.Width
            size1.Height = AppResources.FontDefaults.Height
        Catch ex As System.Exception
            size1 = System.Drawing.Size.Empty
        End Try
        Return size1
    End Function

    ''' <summary>
    ''' True selects Bmp. False selects Wmf.
    ''' </summary>
    Public Function getFormat(ByVal Flag As Boolean) As System.Drawing.Imaging.ImageFormat

        If Flag Then
            Return System.Drawing.Imaging.ImageFormat.Bmp
        Else
            Return System.Drawing.Imaging.ImageFormat.Wmf
        End If
    End Function

    ''' <summary>
    ''' Indexes 1 to 5 map to Png, Gif, Jpeg, Bmp and Emf. Any other value, including 0 and
    ''' negatives, falls back to Png.
    ''' </summary>
    Private Function SelectImageFormat(ByVal formatIndex As Integer) As System.Drawing.Imaging.ImageFormat
        Select Case formatIndex
            Case 1
                Return System.Drawing.Imaging.ImageFormat.Png
            Case 2
                Return System.Drawing.Imaging.ImageFormat.Gif
            Case 3
                Return System.Drawing.Imaging.ImageFormat.Jpeg
            Case 4
                Return System.Drawing.Imaging.ImageFormat.Bmp
            Case 5
                Return System.Drawing.Imaging.ImageFormat.Emf
            Case Else
                Return System.Drawing.Imaging.ImageFormat.Png
        End Select
    End Function

    Public Sub afChartDrucken()
        Dim printer As New Lassalle.PrnFlow.PrnFlow()
        printer.FitToPage = True
        Dim pageSize As SizeF = getSize()
        ' The page-setup dialog is shown before PrintFlow, with FitToPage already set. Invalidate
        ' then repaints AddFlow1 after printing.
        printer.ShowPageSetup()
        printer.PrintFlow(AddFlow1)
        AddFlow1.Invalidate()
    End Sub

End Class
End Namespace
