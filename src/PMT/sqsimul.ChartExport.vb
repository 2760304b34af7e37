' Exports and decorates the form's chart and waiting grid. Chart output runs through three public
' routines, for file save, clipboard copy and printing, each reached from a context-menu item. The
' file save and the clipboard copy render FlexChart1 with the same two Geometry.UiDefaults values,
' so both produce alike-sized images. During rendering the chart gets a shaded band below zero.
' Grid cells whose column carries a maximum in UserData are drawn as proportional bars. Small
' handlers cover TeX copy, initial focus and the review box.
Imports System.Globalization
Imports C1.Win.C1FlexGrid
Imports C1.Chart.Printing
Imports C1.Win.Chart

Namespace PMT
    Partial Public Class sqsimul
        Inherits System.Windows.Forms.Form

        Private Sub OnTexCopyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
            Dim rowCount As Integer
            Dim colCount As Integer

            ' Runs only when the menu's source control has an empty Name; the size passed on is
            ' always read from FgWarten.
            If ContextMenuStrip1.SourceControl.Name = "" Then
                rowCount = FgWarten.Rows.Count
                colCount = FgWarten.Cols.Count
                CopyGridAsTex(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)
            End If
        End Sub

        ''' <summary>
        ''' Runs once the form is first shown and moves focus to EvonDLabel; any failure to select
        ''' is ignored.
        ''' </summary>
        Private Sub SelectEvonDLabel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
            Try
                EvonDLabel.Select()
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Flexchart als Grafik speichern in eine Datei
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub FlexchartSpeichern()
            Dim saveDlg As SaveFileDialog
            Dim format As C1.Win.Chart.ImageFormat

            saveDlg = New SaveFileDialog

            With saveDlg
                .Filter = "PNG-Datei {*.png}|*.png|JPG-Datei {*.jpg}|*.jpg|Bitmap-Datei {*.bmp}|*.bmp"
                .DefaultExt = "png"
                .FileName = ""
                .OverwritePrompt = True
                .CheckPathExists = True
                .RestoreDirectory = False
                .ValidateNames = True
            End With

            ' Nothing is written unless the dialog returns OK and the chart is visible; a hidden
            ' chart leaves no file, because OpenFile is never called.
            Try
                If saveDlg.ShowDialog(Me) = DialogResult.OK Then    'Unter welchem Namen wird das Bild gespeichert?
                    If FlexChart1.Visible Then
                        Dim endung As Object = System.IO.Path.GetExtension(saveDlg.FileName).TrimStart("."c) 'als welcher Typ wird das Bild gespeichert?
                        ' Parsing ignores case; an extension with no matching ImageFormat
                        ' member throws before the file is opened, and the Catch below shows it.
                        format = CType([Enum].Parse(GetType(C1.Win.Chart.ImageFormat), CStr(endung), True), C1.Win.Chart.ImageFormat)
                        ' The dialog creates or overwrites the chosen file, and Using closes it
                        ' even if SaveImage throws.
                        Using io As System.IO.Stream = saveDlg.OpenFile()
                            FlexChart1.SaveImage(io, format, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
                        End Using
                    End If
                End If

            Catch ex As Exception
                MessageBox.Show(Me, ex.Message)
            End Try

        End Sub
        ''' <summary>
        ''' Flexchart in die Zwischenablage kopieren
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub FlexchartClipboard()
            Try
                Dim io As New System.IO.MemoryStream

                ' Rendering to memory first lets the clipboard receive a decoded Image rather than
                ' raw PNG bytes.
                FlexChart1.SaveImage(io, C1.Win.Chart.ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
                ' After SaveImage the stream sits at its end, so it is rewound or Image.FromStream
                ' would find no data.
                io.Position = 0
                Clipboard.SetImage(Image.FromStream(io))
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message)
            End Try
        End Sub
        ''' <summary>
        ''' Flexchart drucken
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub FlexchartDrucken()
            Dim printer As ChartPrinter

            printer = New ChartPrinter(FlexChart1, False)

            ' Both setup dialogs are shown before the scale is chosen, so the user's page and
            ' printer choices apply to the print.
            printer.PageSetup()
            printer.PrinterSetup()

            Dim scale As C1.Chart.Printing.ChartPrinter.PrintScale

            ' The flags are tested in this order, and the first true one wins; if none is set,
            ' scale keeps the enum's default value.
            If Geometry.UiDefaults.ScaleToFitFlag Then
                scale = ChartPrinter.PrintScale.Fit
            ElseIf Geometry.UiDefaults.ScaleNoneFlag Then
                scale = ChartPrinter.PrintScale.None
            ElseIf Geometry.UiDefaults.ScaleToWidthFlag Then
                scale = ChartPrinter.PrintScale.Zoom
            ElseIf Geometry.UiDefaults.ScaleToHeightFlag Then
                scale = ChartPrinter.PrintScale.Stretch
            End If

            printer.Print(scale)
        End Sub
        ''' <summary>
        ''' The three image menu items only delegate, so the same actions stay callable from outside
        ''' the form.
        ''' </summary>
        Private Sub OnSaveImageClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BildSpeichernToolStripMenuItem.Click
            FlexchartSpeichern()
        End Sub
        Private Sub OnCopyImageClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BildKopierenToolStripMenuItem.Click
            FlexchartClipboard()
        End Sub
        Private Sub OnPrintImageClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BildDruckenToolStripMenuItem.Click
            FlexchartDrucken()
        End Sub
        ''' <summary>
        ''' Zeichnet ein Highlight-Rechteck zwischen zwei Datenpunkten
        ''' </summary>
        ''' <param name="fc"></param>
        ''' <param name="engine"></param>
        ''' <param name="xmin"></param>
        ''' <param name="ymin"></param>
        ''' <param name="xmax"></param>
        ''' <param name="ymax"></param>
        ''' <param name="highlightColor"></param>
        ''' <remarks></remarks>
        Private Sub DrawSeriesHighlight(ByVal fc As FlexChart, ByVal engine As C1.Chart.IRenderEngine, ByVal xmin As Double, ByVal ymin As Double, ByVal xmax As Double, ByVal ymax As Double, ByVal highlightColor As System.Drawing.Color)
            ' DataToPoint maps data coordinates to pixels. Min and Abs below normalise the corners
            ' because pixel Y grows downward: p1=(10,200), p2=(110,50) give a rectangle at (10,50)
            ' with width 100 and height 150.
            Dim p1 As Object = fc.DataToPoint(New PointF(CSng(xmin), CSng(ymin)))
            Dim p2 As Object = fc.DataToPoint(New PointF(CSng(xmax), CSng(ymax)))

            ' The transparent stroke leaves the band without an outline; both brushes are disposed
            ' once DrawRect returns.
            Using fillBrush As New System.Drawing.SolidBrush(highlightColor), strokeBrush As New System.Drawing.SolidBrush(Color.Transparent)
                engine.SetFill(fillBrush)
                engine.SetStroke(strokeBrush)

                engine.DrawRect(Math.Min(p1.X, p2.X), Math.Min(p1.Y, p2.Y), Math.Abs(p2.X - p1.X), Math.Abs(p2.Y - p1.Y))
            End Using
        End Sub
        Private Sub OnChartRender(sender As Object, e As RenderEventArgs) Handles FlexChart1.Rendering
            'Render Event von Flexchart überschreiben
            Dim renderEngine As Object
            Dim chart As Object
            Dim max As Object
            Dim min As Object

            renderEngine = e.Engine
            chart = TryCast(sender, FlexChart)

            If Not renderEngine Is Nothing Then
                If Not chart Is Nothing Then
                    max = 0
                    ' The band runs from the Y axis minimum up to zero across the whole X range.
                    ' With AxisY.Min = -3 it covers -3..0; with AxisY.Min = 5, min is clamped to 0
                    ' and the band has zero height.
                    min = chart.AxisY.Min

                    ' The comparison is late-bound on Object, and any exception from it is
                    ' swallowed, leaving min unchanged.
                    Try
                        If min > 0 Then
                            min = 0
                        End If
                    Catch ex As Exception
                    End Try

                    DrawSeriesHighlight(chart, renderEngine, chart.AxisX.Min, min, chart.AxisX.Max, max, System.Drawing.Color.AliceBlue)
                End If
            End If
        End Sub
        Private Sub OnOwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles fgWarten.OwnerDrawCell
            'Flexgrid beschriftung 

            Dim maxValue As Double

            If e.Row < FgWarten.Rows.Count Then
                Try
                    Dim g As C1FlexGrid = sender

                    ' A column shows bars only when its UserData holds the value that fills the
                    ' full column width.
                    If g.Cols(e.Col).UserData IsNot Nothing Then

                        If e.Row >= g.Rows.Fixed Then

                            'Anfang Balkendiagramm

                            Dim value As Double

                            ' Cells whose display text does not parse as a number in the current
                            ' culture are left to the grid's normal drawing.
                            If Double.TryParse(g.GetDataDisplay(e.Row, e.Col), System.Globalization.NumberStyles.Any, CultureInfo.CurrentCulture, value) Then

                                Dim r As Rectangle = e.Bounds

                                maxValue = CDbl(g.Cols(e.Col).UserData)
                                ' The bar length scales with value over maximum. With WidthDisplay
                                ' 100, value 30 and maximum 60 it is floor(50) = 50 pixels. A zero
                                ' or non-numeric maximum makes a conversion throw before any
                                ' drawing, and the empty Catch absorbs it.
                                r.Width = CInt(Math.Floor(g.Cols(e.Col).WidthDisplay * value / maxValue))

                                ' Background and border go first and content last, so the cell
                                ' text stays readable on top of the bar.
                                e.DrawCell(DrawCellFlags.Background Or DrawCellFlags.Border)
                                ' Shrinking by 2 and then by 1 leaves a one-pixel light-gray frame
                                ' around the coloured fill.
                                r.Inflate(-2, -2)
                                e.Graphics.FillRectangle(Brushes.LightGray, r)
                                r.Inflate(-1, -1)

                                Dim k As Integer = e.Row

                                ' Row 1 is filled green and every other data row orange-red.
                                If k = 1 Then
                                    e.Graphics.FillRectangle(Brushes.LightGreen, r)
                                Else
                                    e.Graphics.FillRectangle(Brushes.OrangeRed, r)
                                End If
                                e.DrawCell(DrawCellFlags.Content)
                            End If
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If
        End Sub

        Private Sub ValidateReviewBox(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReview.Leave
            ' Val reads only a leading number, so empty or non-numeric text counts as 0 and takes
            ' this branch. ProcessSimulationItem runs before the text is cleared, so it still sees
            ' the entered value.
            If CInt(Val(ReviewTextBox.Text)) < 1 Then
                ProcessSimulationItem(ReviewTextBox)
                ReviewTextBox.Text = ""
                ReviewTextBox.SelectAll()
            End If
        End Sub

        Private Sub OnHelpClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
            HilfeAufrufen()
        End Sub
    End Class
End Namespace
