' Draws a Poisson distribution as a column chart and handles the form's menu actions for its grids
' and chart. Typing in EvrTextBox rebuilds the chart from the parsed mean. Grid menus copy cells
' as plain text or TeX, and chart menus save, copy or print an image. OrderQuantityCheckBox
' switches between an order quantity entered by hand with a scroll bar and one computed from three
' text boxes. State such as _lambda, _maxDemand and _currentPageIndex lives in class fields, so
' these handlers read and write each other's results.
Namespace PMT
Partial Public Class sqPoisson
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Written only by UpdateControlStates from SetupTextBox, and read in the same step's
    ''' square-root formula.
    ''' </summary>
    Dim cfIVIjSRpce As Single
    ''' <summary>
    ''' Written only by UpdateControlStates from EvrTextBox, together with cfIVIjSRpce.
    ''' </summary>
    Dim fYvVIttOleh As Single


    ''' <summary>
    ''' Row and column counts are taken from List2 only when the menu's source control has an empty
    ''' Name; otherwise both stay zero when passed to fgKopieren.
    ''' </summary>
    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles KopierenMenuItem.Click
        Dim Zeilenzahl, Spaltenzahl As Integer

        If ContextMenuStrip1.SourceControl.Name = "" Then
            Zeilenzahl = List2.Rows.Count
            Spaltenzahl = List2.Cols.Count
        End If

        ' The source control is cast to C1FlexGrid, so the menu must be opened over a grid or
        ' CType throws InvalidCastException.
        fgKopieren(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), Zeilenzahl, Spaltenzahl)
    End Sub

    ''' <summary>
    ''' Same count rule as OnCopyClick, but the grid is copied through the TeX routine.
    ''' </summary>
    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatInsClipboardMenuItem.Click
        Dim Zeilenzahl, Spaltenzahl As Integer

        If ContextMenuStrip1.SourceControl.Name = "" Then
            Zeilenzahl = List2.Rows.Count
            Spaltenzahl = List2.Cols.Count
        End If

        fgKopierenTex(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), Zeilenzahl, Spaltenzahl)
    End Sub

    Public Sub FlexchartSpeichern()
        Dim Speicherdialog As New SaveFileDialog()
        Dim Bildformat As C1.Win.Chart.ImageFormat

        Speicherdialog.Filter = ""
        Speicherdialog.DefaultExt = ""
        Speicherdialog.FileName = ""
        Speicherdialog.OverwritePrompt = True
        Speicherdialog.CheckPathExists = True
        Speicherdialog.RestoreDirectory = False
        Speicherdialog.ValidateNames = True

        Try
            ' The dialog is always shown, but nothing is written when the chart is hidden.
            If Speicherdialog.ShowDialog(Me) = DialogResult.OK AndAlso Me.FlexChart1.Visible Then
                Dim Endung As String = IO.Path.GetExtension(Speicherdialog.FileName).TrimStart("."c)
                ' The extension without its dot is matched case-insensitively against the
                ' ImageFormat names. An unknown extension throws before the file is opened,
                ' and the Catch shows the message.
                Bildformat = CType([Enum].Parse(GetType(C1.Win.Chart.ImageFormat), Endung, True), C1.Win.Chart.ImageFormat)
                ' Using closes the file even if SaveImage throws, before the Catch reports the
                ' error.
                Using Datenstrom As IO.Stream = Speicherdialog.OpenFile()
                    Me.FlexChart1.SaveImage(Datenstrom, Bildformat, Geometry.UiDefaults.DefaultDpi, Geometry.UiDefaults.DefaultDpiY)
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Renders the chart as PNG into memory and puts the decoded bitmap on the clipboard; any
    ''' failure only shows a message.
    ''' </summary>
    Public Sub FlexchartClipboard()
        Try
            Dim Bildstrom As Object = New IO.MemoryStream()
            Me.FlexChart1.SaveImage(CType(Bildstrom, IO.Stream), C1.Win.Chart.ImageFormat.Png, Geometry.UiDefaults.DefaultDpi, Geometry.UiDefaults.DefaultDpiY)
            ' SaveImage leaves the position at the end of the stream, so it must be rewound or
            ' Image.FromStream would read nothing.
            CType(Bildstrom, IO.Stream).Position = 0
            Clipboard.SetImage(Image.FromStream(CType(Bildstrom, IO.Stream)))
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows page setup, then print setup, on the same ChartPrinter, then prints with a scale
    ''' chosen from UiDefaults flags.
    ''' </summary>
    Public Sub FlexchartDrucken()
        Dim chartPrinter As C1.Chart.Printing.ChartPrinter = New C1.Chart.Printing.ChartPrinter(Me.FlexChart1, False)
        ShowChartPageSetup(chartPrinter)
        ShowChartPrintSetup(chartPrinter)
        'Print the chart
        Dim scale As C1.Chart.Printing.ChartPrinter.PrintScale
        ' The first true flag wins: with both ScaleToFitFlag and ScaleNoneFlag set, PageKeepAspect
        ' is used. With no flag set, scale keeps the default value of PrintScale.
        If Geometry.UiDefaults.ScaleToFitFlag Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.PageKeepAspect
        ElseIf Geometry.UiDefaults.ScaleNoneFlag Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.NoScale
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.PageWidthKeepAspect
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.PageHeightKeepAspect
        End If
        chartPrinter.Print(scale)
    End Sub

    Private Sub OnCopyImageClick(sender As Object, e As EventArgs) Handles ImageCopyMenuItem.Click
        FlexchartClipboard()
    End Sub

    Private Sub OnPrintImageClick(sender As Object, e As EventArgs) Handles ImagePrintMenuItem.Click
        FlexchartDrucken()
    End Sub

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndMenuItem.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Fills k = 0..40 with Poisson(_lambda, k) and shows those points as one column series. Any
    ''' error, including text that is not a number, is swallowed.
    ''' </summary>
    Private Sub BuildPoissonChart()
        Dim i As Integer
        Dim x(50) As Single
        Dim y(50) As Single
        Dim OriginalXWerte() As Double
        Dim FunktionY() As Double
        Dim Serie As C1.Win.Chart.Series

        Try
            ' Parsing happens before BeginUpdate, so invalid text throws here and the previous
            ' chart stays as it was.
            _lambda = CSng(Me.EvrTextBox.Text)

            ' Only indices 0 to 40 of the 51-slot arrays are filled; x holds k itself.
            For i = 0 To 40 'Punkte der einzelnen Kurve.
                x(i) = i
                y(i) = CSng(Poisson(_lambda, i))
            Next

            OriginalXWerte = New Double(40) {}
            FunktionY = New Double(40) {}

            ' Example: with _lambda 5, if y(14) is the first value past 5 below 0.001, indices 14
            ' to 40 stay at 0.
            For i = 0 To 40
                ' Copying stops at the first k past the mean whose probability is below 0.001.
                ' The remaining entries of both arrays stay at zero and are still passed to the
                ' series.
                If y(i) < 0.001 AndAlso i > _lambda Then Exit For
                OriginalXWerte(i) = x(i)
                FunktionY(i) = y(i)
            Next

            With Me.FlexChart1
                .BeginUpdate()
                .Series.Clear()

                'Zeichenstil:
                .ChartType = C1.Chart.ChartType.Column

                Serie = New C1.Win.Chart.Series
                With Serie
                    ' The X values and a single Y array form the only series.
                    SetSeriesData(Serie, OriginalXWerte, New Double()() {FunktionY})
                    .Style.StrokeColor = Color.LightBlue
                    .Style.FillColor = Color.LightBlue
                End With
                .Series.Add(Serie)

                .Header.Content = Localization.SharedState.AZOBIyJMc6g
                .ContextMenuStrip = Me.ContextMenuStrip2

                'Abstand zu unserem Diagramm.
                .Margin = New Padding(50)
                .Legend.Position = C1.Chart.Position.Right

                'Parameter des Diagramms.
                With .AxisX
                    .Title = "k - Anzahl"
                    .Format = ""
                    .AxisLine = True
                    .MajorGrid = False
                    .MajorUnit = 1
                End With

                With .AxisY
                    .Title = "Wahrscheinlichkeit in %"
                    .Format = ""
                    .AxisLine = True
                    .LabelAlignment = C1.Chart.AxisLabelAlignment.Center
                    .MajorGrid = False
                    .MajorTickMarks = C1.Chart.TickMark.Outside
                End With

                .EndUpdate()
            End With

        Catch

        End Try
    End Sub

    Private Sub OnEvrTextBoxTextChanged(sender As Object, e As EventArgs) Handles EvrTextBox.TextChanged
        BuildPoissonChart()
    End Sub

    ''' <summary>
    ''' Splits the grid's client width 2:1:3 across the three columns, for example 600 px gives 200,
    ''' 100 and 300.
    ''' </summary>
    Private Sub SizeGridColumns(sender As Object, e As EventArgs) Handles List2.Resize
        'Formatierung der Spalten:
        With Me.List2
            .Cols(0).Width = CInt(.ClientSize.Width / 6 * 2)
            .Cols(1).Width = CInt(.ClientSize.Width / 6 * 1)
            .Cols(2).Width = CInt(.ClientSize.Width / 6 * 3)

            .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        End With
    End Sub

    ''' <summary>
    ''' When checked, the quantity is entered by hand and the scroll bar is tied to it. When
    ''' cleared, the quantity is recomputed and the inputs are locked.
    ''' </summary>
    Private Sub UpdateControlStates(sender As Object, e As EventArgs) Handles OrderQuantityCheckBox.CheckedChanged
        'Welche Steuerelemente sollen eingeschaltet(true) bzw. ausgeschaltet(false) werden?
        If OrderQuantityCheckBox.Checked Then
            ' Shrinks List2 to a single row whenever manual entry is switched on.
            List2.Rows.Count = 1
            OrderQuantityTextBox.Visible = True
            OrderQuantityTextBox.ReadOnly = False
            OrderQuantityTextBox.Focus()
            HoldTextBox.Enabled = True
            SetupTextBox.Enabled = True
            EvrTextBox.Enabled = True
            HScrollBar3.Visible = True
            ' The range is twice the entered quantity, never below Minimum; for example "30" gives
            ' Maximum 60 and Value 30.
            HScrollBar3.Maximum = CInt(Math.Max(HScrollBar3.Minimum, Val(OrderQuantityTextBox.Text) * 2))
            HScrollBar3.Value = CInt(Math.Max(HScrollBar3.Minimum, Val(OrderQuantityTextBox.Text)))
        Else
            ' Val returns 0 for non-numeric text, so any blank or invalid box falls back to 20.
            If Val(HoldTextBox.Text) > 0 And Val(SetupTextBox.Text) > 0 And Val(EvrTextBox.Text) > 0 Then
                _maxDemand = CSng(HoldTextBox.Text)
                cfIVIjSRpce = CSng(SetupTextBox.Text)
                fYvVIttOleh = CSng(EvrTextBox.Text)
                ' Rounded square root of 2*fYvVIttOleh*cfIVIjSRpce/_maxDemand; for example 1000,
                ' 50 and 2 give sqrt(50000) = 223.6, shown as 224.
                OrderQuantityTextBox.Text = Format(Math.Round(Math.Sqrt(2 * fYvVIttOleh * cfIVIjSRpce / _maxDemand), 0), "")
            Else
                OrderQuantityTextBox.Text = CStr(20)
            End If

            OrderQuantityTextBox.ReadOnly = True
            HoldTextBox.Enabled = False
            SetupTextBox.Enabled = False
            HScrollBar3.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the sum after every cell edit.
    ''' </summary>
    Private Sub OnProbabilityGridAfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles ProbabilityGrid.AfterEdit
        SummeausgebenL()
    End Sub

    Private Sub OnMlTextBoxLeave(sender As Object, e As EventArgs) Handles MlTextBox.Leave
        ' Val turns the text into a row count; for example 4 clears ProbabilityGrid contents from
        ' row 5 to the last row in columns 0 and 1.
        _currentPageIndex = CInt(Val(MlTextBox.Text))

        If _currentPageIndex <= 10 Then
            ' Any exception from building or clearing the range is ignored, and the sum is still
            ' recomputed.
            Try
                _selectedRange = ProbabilityGrid.GetCellRange(_currentPageIndex + 1, 0, ProbabilityGrid.Rows.Count - 1, 1)
                _selectedRange.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            Catch

            End Try

            SummeausgebenL()
        Else
            ' Values above 10 are capped at 10 and MaxMeld is called, without clearing rows or
            ' recomputing the sum.
            _currentPageIndex = 10
            MaxMeld(MlTextBox, 10, "")
        End If
    End Sub

End Class
End Namespace
