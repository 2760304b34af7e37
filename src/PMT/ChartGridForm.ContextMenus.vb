' Context-menu actions for the form's chart and grids. The chart can be saved to an image file,
' copied to the clipboard as a PNG, or printed at a scale chosen from UI default flags. The grid
' menu reads the row and column counts of the grid that opened the menu and passes that grid and
' its counts to FillFlexGrid or RefreshFlexGrid.
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports System.Drawing
Imports C1.Win.Chart
Imports C1.Chart.Printing


Namespace PMT
Partial Public Class ChartGridForm
    Inherits Form

#Region "Flexchart-Kontextmenue"

    Public Sub FlexchartSpeichern()
        Dim dlg = New SaveFileDialog()
        dlg.Filter = "Bilder (*.bmp; *.gif; *.jpeg, *.jpg; *.png; *.tiff)|*.bmp;*.gif;*.jpeg;*.jpg;*.png;*.tiff|Alle Dateien (*.*)|*.*"
        dlg.DefaultExt = ""
        dlg.Title = ""
        dlg.AddExtension = True
        dlg.RestoreDirectory = True
        dlg.CheckFileExists = False
        dlg.OverwritePrompt = True

        ' Any exception ends the save with its message to the user.
        Try
            ' The dialog is shown before the chart is checked, so choosing OK with no visible
            ' chart closes the dialog without writing or reporting anything.
            If dlg.ShowDialog(Me) = DialogResult.OK AndAlso FlexChart1.HasAnyVisibleChart Then
                ' For example, "Bericht.PNG" yields "PNG", which the parse below accepts whatever
                ' its case.
                Dim ext = Path.GetExtension(dlg.FileName).TrimStart("."c)
                ' The extension, without its dot, is parsed by name and ignoring case, so it
                ' must match an ImageFormat member name or Enum.Parse throws before the file is
                ' opened.
                Dim fmt As ImageFormat = DirectCast([Enum].Parse(GetType(ImageFormat), ext, True), ImageFormat)
                ' The stream from the dialog writes to the chosen file, and Using closes it even
                ' if SaveImage throws.
                Using fs As Stream = dlg.OpenFile
                    FlexChart1.SaveImage(fs, fmt, Geometry.UiDefaults.DefaultDpi, Geometry.UiDefaults.DefaultDpiY)
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try

    End Sub

    Public Sub FlexchartClipboard()
        Try
            ' The PNG is rendered into memory and decoded into an Image, because the clipboard
            ' takes an Image rather than a file or stream.
            Dim ms As New MemoryStream
            FlexChart1.SaveImage(ms, ImageFormat.Png, Geometry.UiDefaults.DefaultDpi, Geometry.UiDefaults.DefaultDpiY)
            ' SaveImage leaves the position at the end of the stream, and Image.FromStream reads
            ' from the current position, so the stream is rewound first.
            ms.Position = 0
            Clipboard.SetImage(Image.FromStream(ms))
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Public Sub FlexchartDrucken()

        Dim printer As New ChartPrinter(FlexChart1, False)
        With printer.PageSetup
        End With
        With printer.PrintSettings
        End With
        ' The first flag that is True sets the scale. If none is set, scale keeps the enum's
        ' default of zero.
        Dim scale As ChartPrinter.PrintScale
        If Geometry.UiDefaults.ScaleToFitFlag = True Then
            scale = CType(1, ChartPrinter.PrintScale)
        ElseIf Geometry.UiDefaults.ScaleNoneFlag = True Then
            scale = CType(0, ChartPrinter.PrintScale)
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag = True Then
            scale = CType(3, ChartPrinter.PrintScale)
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag = True Then
            scale = CType(2, ChartPrinter.PrintScale)
        End If
        printer.Print(scale)

    End Sub

    ''' <summary>
    ''' The chart menu handlers only call the public routines above, so those routines can also run
    ''' without the menu.
    ''' </summary>
    Private Sub OnSaveChartClick(sender As Object, e As EventArgs) Handles SaveImageMenuItem.Click
        FlexchartSpeichern()
    End Sub

    Private Sub OnCopyChartClick(sender As Object, e As EventArgs) Handles CopyImageMenuItem.Click
        FlexchartClipboard()
    End Sub

    Private Sub OnPrintChartClick(sender As Object, e As EventArgs) Handles PrintImageMenuItem.Click
        FlexchartDrucken()
    End Sub

#End Region

#Region "Grid-Kontextmenue"

    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles CopyMenuItem.Click

        Dim Zeilen As Integer
        Dim Spalten As Integer

        ' The first matching branch sets the counts. If no branch matches, Zeilen and Spalten stay
        ' 0 and are passed on like that.
        If ContextMenuStrip1.SourceControl.Name = "" Then
            Zeilen = list1.Rows.Count
            Spalten = list1.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            Zeilen = ergeb.Rows.Count
            Spalten = ergeb.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            Zeilen = PrintGrid.Rows.Count
            Spalten = PrintGrid.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            Zeilen = FormatGrid.Rows.Count
            Spalten = FormatGrid.Cols.Count
        End If

        ' The menu's source control is cast to C1FlexGrid, so the menu must be opened from a flex
        ' grid or the cast throws.
        FillFlexGrid(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), Zeilen, Spalten)

    End Sub

    ''' <summary>
    ''' The product-count label is passed to ExportToExcel, and any exception it raises is discarded
    ''' without a message.
    ''' </summary>
    Private Sub OnExportExcelClick(sender As Object, e As EventArgs)

        Try
            ExportToExcel(lblAnzahlProdukte)
        Catch ex As Exception
        End Try

    End Sub

#End Region


#Region "Refresh"

    ''' <summary>
    ''' This chooses the counts exactly as OnCopyClick does, but hands the grid to RefreshFlexGrid
    ''' instead of FillFlexGrid.
    ''' </summary>
    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatMenuItem.Click

        Dim Zeilen As Integer
        Dim Spalten As Integer

        If ContextMenuStrip1.SourceControl.Name = "" Then
            Zeilen = list1.Rows.Count
            Spalten = list1.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            Zeilen = ergeb.Rows.Count
            Spalten = ergeb.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            Zeilen = PrintGrid.Rows.Count
            Spalten = PrintGrid.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            Zeilen = FormatGrid.Rows.Count
            Spalten = FormatGrid.Cols.Count
        End If

        RefreshFlexGrid(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), Zeilen, Spalten)

    End Sub

#End Region

End Class

End Namespace
