' Handles the chart and result-grid menu commands: saving, copying and printing the chart image,
' showing or hiding result columns, and switching between residual, prediction-error and
' prediction-value views. The three view handlers keep their menu checks exclusive, set
' IsSplitMode and _showResiduals, and call bild2 to redraw only while _resultIndex is -1. Each
' chart render makes sure an axis scrollbar exists, and moving it sets the X axis range.
' ErgebnisReset clears computed grid content and makes every column visible again.
Imports System.IO

Namespace PMT
Partial Public Class MultRegression
    Inherits Form

    ''' <summary>
    ''' The view handlers redraw through bild2 only while this equals -1.
    ''' </summary>
    Dim _resultIndex As Integer
    Dim _showResiduals As Boolean
    ''' <summary>
    ''' Paint fills the marker yellow when the absolute tertiary value is below this, otherwise red.
    ''' </summary>
    Dim _markerThreshold As Double


    ''' <summary>
    ''' Writes the file only if the user confirms the dialog and the chart is visible; any failure
    ''' is shown in a message box.
    ''' </summary>
    Sub FlexchartSpeichern()
        Dim dialog = New SaveFileDialog()
        dialog.Filter = GetResourceObject(2558)
        dialog.DefaultExt = GetResourceObject(2622)
        dialog.FileName = GetResourceObject(2632)
        dialog.OverwritePrompt = True
        dialog.CheckPathExists = True
        dialog.RestoreDirectory = False
        dialog.ValidateNames = True
        Try
            If dialog.ShowDialog(Me) = DialogResult.OK AndAlso FlexChart1.Visible Then
                ' A name such as "plot.PNG" gives "PNG" once the dot is trimmed, which the parse
                ' below matches without regard to case.
                Dim extension As Object = Path.GetExtension(dialog.FileName).TrimStart("."c)
                Dim bildFormat As C1.Win.Chart.ImageFormat
                ' The extension is matched to an ImageFormat member name, ignoring case; an
                ' extension with no matching member throws before the file is opened, and the
                ' Catch shows the message.
                bildFormat = CType([Enum].Parse(GetType(C1.Win.Chart.ImageFormat), extension, True), C1.Win.Chart.ImageFormat)
                ' The stream comes from the dialog's chosen file, and Using closes it even when
                ' SaveImage throws.
                Using bildStream = CType(dialog.OpenFile(), Stream)
                    FlexChart1.SaveImage(bildStream, bildFormat, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Renders a PNG into memory and puts it on the clipboard; any failure is swallowed without a
    ''' message.
    ''' </summary>
    Sub FlexchartClipboard()
        Try
            Dim StreamTemp As System.IO.Stream = New System.IO.MemoryStream()
            FlexChart1.SaveImage(StreamTemp, C1.Win.Chart.ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
            ' Rewinding lets Image.FromStream read the PNG from its start instead of from the end
            ' where SaveImage left the position.
            StreamTemp.Position = 0
            Clipboard.SetImage(System.Drawing.Image.FromStream(StreamTemp))
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Shows the print setup, then prints a fixed 1040 by 325 area scaled to fit a landscape page;
    ''' the result of PrintSetup is not checked.
    ''' </summary>
    Sub FlexchartDrucken()
        Dim cp As New C1.Chart.Printing.ChartPrinter(FlexChart1, False)
        Dim ps As New System.Drawing.Printing.PageSettings()
        ps.Landscape = True
        cp.PrintSetup()

        Dim druckbereich As Object = New Rectangle(0, 0, 1040, 325)
        cp.Print(C1.Chart.Printing.ChartPrinter.PrintScale.ScaleToFit, CType(druckbereich, Rectangle), ps, False, True)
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
    ''' <summary>
    ''' Runs on every render, so the Nothing checks create the scrollbar and attach its handler only
    ''' once.
    ''' </summary>
    Sub SetupRangeSelector()
        If _rangeScrollbar Is Nothing Then
            If _secondScrollbar Is Nothing Then
                _rangeScrollbar = New C1.Win.Chart.Interaction.AxisScrollbar(FlexChart1.AxisX)
                AddHandler _rangeScrollbar.ValueChanged, AddressOf OnRangeScrollChanged
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies the scrollbar's lower and upper values into the X axis range, so the chart shows only
    ''' that window.
    ''' </summary>
    Private Sub OnRangeScrollChanged(sender As Object, e As EventArgs)
        FlexChart1.AxisX.Min = _rangeScrollbar.LowerValue
        FlexChart1.AxisX.Max = _rangeScrollbar.UpperValue

    End Sub

    Private Sub OnNoOpEvent(sender As Object, e As EventArgs)
    End Sub

    Private Sub OnChartRender(sender As Object, e As C1.Win.Chart.RenderEventArgs) Handles FlexChart1.Rendered
        SetupRangeSelector()
    End Sub

    Private Sub OnResidualsClick(sender As Object, e As EventArgs) Handles ResiduenToolStripMenuItem.Click
        ' The last three grid columns follow the menu item's current Checked state.
        For spalte = Ergeb.Cols.Count - 3 To Ergeb.Cols.Count - 1
            Ergeb.Cols(spalte).Visible = ResiduenToolStripMenuItem.Checked
        Next
        ' Unchecking the other two view items keeps the choices exclusive, but this item is not
        ' forced on, so all three can end up unchecked.
        PrognosewerteToolStripMenuItem.Checked = False
        PrognosefehlerToolStripMenuItem.Checked = False
        IsSplitMode = True
        If ResiduenToolStripMenuItem.Checked Then
            _showResiduals = True
        Else
            _showResiduals = False
        End If
        If _resultIndex = -1 Then
            bild2()
        End If
    End Sub

    Private Sub OnPredictionErrorsClick(sender As Object, e As EventArgs) Handles PrognosefehlerToolStripMenuItem.Click
        PrognosewerteToolStripMenuItem.Checked = False
        ResiduenToolStripMenuItem.Checked = False
        PrognosefehlerToolStripMenuItem.Checked = True
        _showResiduals = False
        IsSplitMode = True
        If _resultIndex = -1 Then
            bild2()
        End If
    End Sub

    Private Sub OnPredictionValuesClick(sender As Object, e As EventArgs) Handles PrognosewerteToolStripMenuItem.Click
        PrognosewerteToolStripMenuItem.Checked = True
        PrognosefehlerToolStripMenuItem.Checked = False
        ResiduenToolStripMenuItem.Checked = False
        IsSplitMode = False
        _showResiduals = False
        If _resultIndex = -1 Then
            bild2()
        End If
    End Sub

    Private Sub OnIdleEvent(sender As Object, e As EventArgs)
    End Sub

    Private Sub OnChartMouseMove(sender As Object, e As MouseEventArgs)
    End Sub

    Private Sub OnHideXVariablesClick(sender As Object, e As EventArgs) Handles XvariablenVerbergenToolStripMenuItem1.Click
        ' Predictor columns start at column 2, so three predictors cover columns 2 to 4.
        For spalte = 2 To PredictorCount + 1
            Ergeb.Cols(spalte).Visible = Not XvariablenVerbergenToolStripMenuItem1.Checked
        Next
    End Sub

    ''' <summary>
    ''' When results exist, draws a 10-pixel circle centred on (_plotWidth, _plotHeight), which is
    ''' why 5 is subtracted. Exceptions such as a bad marker index are swallowed so painting does
    ''' not fail.
    ''' </summary>
    Private Sub OnChartPaint(sender As Object, e As PaintEventArgs) Handles FlexChart1.Paint

        Using MYPEN As New Pen(Color.Blue, 2)
        Try

            updateMarkerPosition()
            If _isCalculated Then
                e.Graphics.DrawEllipse(MYPEN, _plotWidth - 5, _plotHeight - 5, 10, 10)
                If Math.Abs(TertiaryValues(_currentMarkerIndex)) < _markerThreshold Then
                    e.Graphics.FillEllipse(Brushes.Yellow, _plotWidth - 5, _plotHeight - 5, 10, 10)
                Else
                    e.Graphics.FillEllipse(Brushes.Red, _plotWidth - 5, _plotHeight - 5, 10, 10)
                End If
            End If
        Catch ex As Exception
        End Try
        End Using
    End Sub
    Public Sub updateMarkerPosition()


    End Sub

    Private Sub OnResizeNoOp(sender As Object, e As EventArgs)
    End Sub

    Public Sub ErgebnisReset()
        Dim f As Integer
        Dim ErgebnisFG As C1.Win.C1FlexGrid.C1FlexGrid

        Try
            ' Clears rows 1 to _rowCount from column PredictorCount + 2 to the last column, which
            ' keeps header row 0 and the predictor columns.
            Dim bereich As C1.Win.C1FlexGrid.CellRange = Ergeb.GetCellRange(1, PredictorCount + 2, _rowCount, Ergeb.Cols.Count - 1)
            bereich.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            ' When the intercept option exists and is off, the header of each predictor column f +
            ' 1 is rebuilt from resource text and f.
            If _includeIntercept IsNot Nothing AndAlso Not _includeIntercept.Checked Then
                For f = 1 To PredictorCount
                    Ergeb(0, f + 1) = GetResourceObject(199790) & Format(f, GetResourceObject(2254)) & GetResourceObject(5740)
                Next
            End If
        Catch ex As Exception
        End Try
        ErgebnisFG = CType(Ergeb, C1.Win.C1FlexGrid.C1FlexGrid)
        ' Makes every column visible again, undoing the residual and predictor toggles.
        For f = 0 To ErgebnisFG.Cols.Count - 1
            ErgebnisFG.Cols(f).Visible = True
        Next
        ErgebnisFG = Nothing
        List2.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
    End Sub
End Class
End Namespace
