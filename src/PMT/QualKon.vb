' A form that holds a binomial probability function, a two-column grid (list1) and a FlexChart,
' with context-menu actions to print, save and copy the grid and to save, copy and print the chart
' image. Both numeric inputs refresh a cached pair of values and then call RefreshChart, and the
' second input also caps the first input's maximum. Grid column widths are recomputed on grid
' resize and on splitter moves. Grid menu actions cast the menu's SourceControl to a C1FlexGrid
' and hand it to shared helpers.
Imports System.IO
Imports C1.Chart.Printing
Imports C1.Win.C1Sizer
Imports C1.Win.Chart

Namespace PMT
    Partial Public Class QualKon
        Inherits System.Windows.Forms.Form

        Private Sub OnFormLoad(a As Object, b As EventArgs) Handles MyBase.Load
            InitializeForm()
        End Sub

        Private Sub HandleFormClosing(a As Object, b As EventArgs)
        End Sub

        'Berechnet den Wert der binom Verteilung'
        Public Function binom(ByVal x As Long, ByVal n As Long, ByVal p As Single) As Double
            ' Builds n!, x! and (n-x)! as Doubles and returns n!/(x!(n-x)!) * p^x * (1-p)^(n-x);
            ' for x=2, n=4, p=0.5 this gives 24/(2*2) = 6, times 0.25*0.25 = 0.375.
            Dim tmp_1, tmp_2, Y, Z As Double
            Dim i, j, k, m As Integer
            tmp_1 = 1
            ' The Long to Integer conversions throw OverflowException outside the Integer range,
            ' and a Double factorial stays finite only up to 170!.
            j = CType(n, Integer)
            ' Starting at 2 leaves the factorial at 1 for 0 and 1, as 0! = 1! = 1 requires.
            For i = 2 To j
                tmp_1 = tmp_1 * i
            Next
            k = CType(x, Integer)
            tmp_2 = 1
            For i = 2 To k
                tmp_2 = tmp_2 * i
            Next
            m = CType(n - x, Integer)
            Z = 1
            For i = 2 To m
                Z = Z * i
            Next
            Y = tmp_1 / (tmp_2 * Z) * p ^ x * (1 - p) ^ (n - x)
            Return Y
        End Function

        Private Sub AutoSizeGridColumns(a As Object, b As EventArgs) Handles list1.Resize
            'Spaltenweite des Grids anpassen'
            With list1
                ' Each column gets ClientSize.Width divided by the column count, so with two
                ' columns a width of 400 gives 200 each; CInt rounds half to even, so 401 also
                ' gives 200.
                .Cols(0).Width = CInt(.ClientSize.Width / .Cols.Count)
                .Cols(1).Width = CInt(.ClientSize.Width / .Cols.Count)
            End With
        End Sub

        ''' <summary>
        ''' AutoSizeGridColumns ignores its arguments, so Nothing is passed for both.
        ''' </summary>
        Private Sub OnSplitterMoved(a As Object, b As C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
            'Spaltenweite des Grids anpassen'
            AutoSizeGridColumns(Nothing, Nothing)
        End Sub

        Private Sub OnNumericUpDown1ValueChanged(a As Object, b As EventArgs) Handles NumericUpDown1.ValueChanged
            ' Both inputs are re-read, so the cached pair stays consistent whichever control
            ' changed.
            _cachedHeight = CLng(NumericUpDown1.Value)
            _cachedWidth = CLng(NumericUpDown2.Value)
            RefreshChart(Nothing, Nothing)
        End Sub

        Private Sub OnNumericUpDown2ValueChanged(a As Object, b As EventArgs) Handles NumericUpDown2.ValueChanged
            _cachedHeight = CLng(NumericUpDown1.Value)
            _cachedWidth = CLng(NumericUpDown2.Value)
            ' Lowering Maximum below NumericUpDown1's current value clamps that value, which
            ' raises NumericUpDown1.ValueChanged and refreshes the chart a second time.
            NumericUpDown1.Maximum = NumericUpDown2.Value
            RefreshChart(Nothing, Nothing)
        End Sub

        Private Sub OnPrintClick(a As Object, b As EventArgs) Handles DruckenToolStripMenuItem.Click
            ' SourceControl is the control that opened the menu; the cast throws if it is not a
            ' C1FlexGrid.
            PrintGrid(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), "")
        End Sub

        Private Sub OnExcelSaveClick(a As Object, b As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
            SaveGridToFile(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), "")
        End Sub

        Private Sub OnTexCopyClick(a As Object, b As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
            ' Both counts stay 0 unless the name condition holds, in which case they take list1's
            ' row and column counts.
            Dim rowCount, colCount As Integer
            If ContextMenuStrip1.SourceControl.Name = "" Then
                rowCount = list1.Rows.Count
                colCount = list1.Cols.Count
            End If
            CopyGridAsReport(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
        End Sub

        Private Sub OnCopyClick(a As Object, b As EventArgs) Handles KopierenToolStripMenuItem.Click
            Dim rowCount, colCount As Integer
            ' Same count selection as the TeX copy handler, here for a plain copy.
            If ContextMenuStrip1.SourceControl.Name = "" Then
                rowCount = list1.Rows.Count
                colCount = list1.Cols.Count
            End If
            CopyWholeGrid(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
        End Sub

        Public Sub FlexchartSpeichern()
            Dim saveFileDialog1 As New SaveFileDialog()
            Dim format As ImageFormat
            saveFileDialog1.Filter = ""
            saveFileDialog1.DefaultExt = ""
            saveFileDialog1.FileName = ""
            saveFileDialog1.OverwritePrompt = True
            saveFileDialog1.CheckPathExists = True
            ' With RestoreDirectory False, the process's current directory stays at the folder the
            ' user picked.
            saveFileDialog1.RestoreDirectory = False
            saveFileDialog1.ValidateNames = True
            Try
                ' A hidden chart saves nothing even after the user confirms a file name.
                If saveFileDialog1.ShowDialog(Me) = DialogResult.OK AndAlso FlexChart1.Visible Then
                    Dim extension As Object = Path.GetExtension(saveFileDialog1.FileName).TrimStart("."c)
                    ' The extension must match an ImageFormat name, ignoring case. Any other
                    ' extension makes Enum.Parse throw before the file is opened, and the
                    ' exception ends the save with its message.
                    format = CType([Enum].Parse(GetType(ImageFormat), CStr(extension), True), ImageFormat)
                    Try
                        ' OpenFile creates or overwrites the chosen file, which the catch below
                        ' deletes if writing fails.
                        Using stream As Stream = saveFileDialog1.OpenFile()
                            FlexChart1.SaveImage(stream, format, Global.Geometry.UiDefaults.LevelCount, Global.Geometry.UiDefaults.SlotCount)
                        End Using
                    Catch
                        ' A failed save removes the file it left behind before the message shows.
                        File.Delete(saveFileDialog1.FileName)
                        ' Rethrowing hands the exception to the outer handler, which shows its
                        ' message.
                        Throw
                    End Try
                End If
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message)
            End Try
        End Sub

        Public Sub FlexchartClipboard()
            Try
                ' The stream is left open because Image.FromStream needs its stream alive while
                ' the image is in use.
                Dim ms As Object = New MemoryStream()
                FlexChart1.SaveImage(CType(ms, Stream), ImageFormat.Png, Global.Geometry.UiDefaults.LevelCount, Global.Geometry.UiDefaults.SlotCount)
                ' SaveImage leaves the position at the end, and FromStream reads from the current
                ' position, so it is rewound first.
                CType(ms, Stream).Position = 0
                ' Clipboard.SetImage needs an STA thread. Any failure is caught, nothing is
                ' copied, and its message is shown.
                Clipboard.SetImage(Image.FromStream(CType(ms, Stream)))
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message)
            End Try
        End Sub

        Public Sub FlexchartDrucken()
            Dim printer As New ChartPrinter(FlexChart1, False)
            ' Page and printer setup dialogs are shown before the scale is chosen.
            printer.PageSetup()
            printer.PrinterSetup()
            Dim scale As ChartPrinter.PrintScale
            ' The first true flag wins, checked in the order Fit, None, ScaleToWidth,
            ' ScaleToHeight; with none set, scale keeps its zero default.
            If Global.Geometry.UiDefaults.ScaleToFitFlag Then
                scale = ChartPrinter.PrintScale.Fit
            ElseIf Global.Geometry.UiDefaults.ScaleNoneFlag Then
                scale = ChartPrinter.PrintScale.None
            ElseIf Global.Geometry.UiDefaults.ScaleToWidthFlag Then
                scale = ChartPrinter.PrintScale.ScaleToWidth
            ElseIf Global.Geometry.UiDefaults.ScaleToHeightFlag Then
                scale = ChartPrinter.PrintScale.ScaleToHeight
            End If
            printer.PrintChart(scale)
        End Sub

        Private Sub OnSaveImageClick(a As Object, b As EventArgs) Handles BildSpeichernToolStripMenuItem.Click
            FlexchartSpeichern()
        End Sub

        Private Sub OnCopyImageClick(a As Object, b As EventArgs) Handles BildKopierenToolStripMenuItem.Click
            FlexchartClipboard()
        End Sub

        Private Sub OnPrintImageClick(a As Object, b As EventArgs) Handles BildDruckenToolStripMenuItem.Click
            FlexchartDrucken()
        End Sub

        ''' <summary>
        ''' Runs once the form is first shown; any exception from moving focus to the label is
        ''' ignored.
        ''' </summary>
        Private Sub SelectAcceptanceLimitLabel(a As Object, b As EventArgs) Handles MyBase.Shown
            Try
                lblAnnahmegrenze.Select()
            Catch ex As Exception
            End Try
        End Sub

        Private Sub OnHelpClick(a0 As Object, a1 As EventArgs)
            HilfeAufrufen()
        End Sub
    End Class
End Namespace
