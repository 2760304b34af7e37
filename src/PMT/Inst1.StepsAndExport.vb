' Runs a step-by-step calculation on the form and exports its grids and chart. Button1's caption
' holds the state: the start caption validates input and runs SolveRecursion, each later click
' advances _index by one step, and the reset caption clears the list, chart and status. A step
' click appends its lines to List2 and redraws FlexChart1 from every step computed so far. The
' fields _index, _finished, _itemCount, _upperBound, _lowerBound, _resultValues and
' _computedValues are shared with the rest of the class. Context-menu handlers print, save or copy
' whichever grid the menu was opened on, and the chart can be saved as PNG, copied to the
' clipboard or print-previewed.
Imports C1.Chart

Namespace PMT
Partial Public Class Inst1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The branch is picked by comparing the button's current caption, so any caption that is
    ''' neither the start nor the reset caption is treated as a step click.
    ''' </summary>
    Private Sub OnCalculateClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim itext As String = Me.Button1.Text
        If itext = "" & Localization.SharedState.StartCaption Then
            ValidateInputTable()
            ' The step sequence restarts only when ValidateInputTable leaves _finished False.
            If Not _finished Then
                ' Resetting _index to 0 makes the first step click compute step 1; List2 is
                ' trimmed to its first row so old step lines disappear.
                _index = 0
                Me.List2.Rows.Count = 1
                SolveRecursion(_itemCount)
                ' The caption becomes the next step number, here 1, which sends the following
                ' click into the step branch.
                Me.Button1.Text = "" & Format(_index + 1, "")
            End If
        ElseIf itext = "" & Localization.SharedState.ResetCaption Then
            Me.ToolStripStatusLabel1.Text = Nothing
            Me.List2.Rows.Count = 1
            _finished = True
            Me.Button1.Text = "" & Localization.SharedState.StartCaption
            Me.FlexChart1.Series.Clear()
            _index = 0
        Else
            _index = _index + 1
            Me.List2.AddItem("" & Format(_index, "") & "")
            ' Each step's value is upper bound times that step's result plus lower bound times
            ' _columnCount, all divided by the step index. For example, _upperBound 2,
            ' _resultValues(3) 6, _lowerBound 1 and _columnCount 4 give 2*6/3 + 1*4/3 = 5.333 at
            ' step 3.
            _computedValues(_index) = _upperBound * _resultValues(_index) / _index + _lowerBound * _columnCount / _index
            Me.List2.AddItem("" & Localization.SharedState.ValueCaption & "" & Format(_resultValues(_index), ""))
            Me.List2.AddItem(Localization.SharedState.UpperCaption & "" & _upperBound & "" & _resultValues(_index) & "" & _index)
            Me.List2.AddItem(Localization.SharedState.LowerCaption & "" & _lowerBound & "" & _columnCount & "" & _index)
            Me.List2.AddItem(Localization.SharedState.ResultCaption & "" & Format(_index, "") & "" & _computedValues(_index))
            Me.ToolStripStatusLabel1.Text = Localization.SharedState.ResultCaption & "" & Format(_index, "") & "" & _computedValues(_index)
            Me.FlexChart1.Series.Clear()
            ' The series is rebuilt from scratch on every step, so the chart always shows steps 1
            ' through _index and nothing older.
            Dim srs As New C1.Win.Chart.Series()
            Dim ti, t2 As Double()
            ReDim ti(_index - 1)
            ReDim t2(_index - 1)
            ' _offsetY is a class field used as the loop counter, so after the loop it holds
            ' _index + 1 for any other code that reads it. The x values are the step numbers and
            ' the y values are the stored step results, shifted into zero-based arrays.
            For _offsetY = 1 To _index Step 1
                ti(_offsetY - 1) = _offsetY
                t2(_offsetY - 1) = _computedValues(_offsetY)
            Next
            With srs
                .ChartType = C1.Chart.ChartType.LineSymbols
                .AddRange(ti, t2)
                .Style.StrokeWidth = 3.0F
                .Style.FillColor = Color.Red
                .Style.StrokeColor = Color.Red
            End With
            With Me.FlexChart1
                .ToolTip.Content = Localization.SharedState.ToolTipCaption
                .ContextMenuStrip = Me.ContextMenuStrip2
                .Margin = New Padding(50)
                .Series.Add(srs)
                With .AxisX
                    .Title = ""
                    .Format = ""
                    .AxisLine = True
                    .MajorGrid = True
                    .MajorUnit = 1.0
                End With
                With .AxisY
                    .Title = Localization.SharedState.Caption2
                    .Format = ""
                    .AxisLine = True
                    .LabelAlignment = C1.Chart.AxisLabelAlignment.Center
                End With
            End With
            ' Once _index reaches _itemCount the caption stops showing a step number; otherwise it
            ' shows the next one, for example 4 after step 3.
            If _index >= _itemCount Then
                Me.Button1.Text = ""
            Else
                Me.Button1.Text = "" & Format(_index + 1, "")
            End If
        End If
    End Sub

    Private Sub OnProbGridAfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgProb.AfterEdit
        ' Summeausgeben runs again after every cell edit in fgProb.
        Summeausgeben()
    End Sub

    Private Sub OnLowerBoundChanged(sender As Object, e As System.EventArgs) Handles cVorbox.Leave
        ' The bound is re-read when the box loses focus, and the chart is cleared because it was
        ' drawn with the old value; later steps use the new one.
        Me._lowerBound = ParseSingle(Me.cVorbox.Text)
        Me.FlexChart1.Series.Clear()
    End Sub

    Private Sub OnUpperBoundChanged(sender As Object, e As System.EventArgs) Handles CRepBox.Leave
        Me._upperBound = ParseSingle(Me.CRepBox.Text)
        Me.FlexChart1.Series.Clear()
    End Sub

    Private Sub OnSplitterMoved(sender As Object, e As C1.Win.C1Sizer.C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
        ' Column widths are refitted whenever the sizer's splitter moves.
        AutoSizeGridColumns(Nothing, Nothing)
    End Sub

    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
        ' SourceControl is the grid the context menu was opened on; the cast throws if it is not a
        ' C1FlexGrid.
        fgDrucken(CType(Me.ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), "Testspalten")
    End Sub

    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        fgAlsExcelSpeichern(CType(Me.ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), "Testspalten")
    End Sub

    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim rows As Integer
        Dim cols As Integer
        If Me.ContextMenuStrip1.SourceControl.Name = "" Then
            rows = Me.List2.Rows.Count
            cols = Me.List2.Cols.Count
        ElseIf Me.ContextMenuStrip1.SourceControl.Name = "" Then
            ' One row per item plus one more, and two columns.
            rows = _itemCount + 1
            cols = 2
        End If
        ' If the source name matches neither branch, rows and cols keep their Integer default of
        ' 0.
        fgKopierenTex(CType(Me.ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), rows, cols)
    End Sub

    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rows As Integer
        Dim cols As Integer
        If Me.ContextMenuStrip1.SourceControl.Name = "" Then
            rows = Me.List2.Rows.Count
            cols = Me.List2.Cols.Count
        ElseIf Me.ContextMenuStrip1.SourceControl.Name = "" Then
            rows = _itemCount + 1
            cols = 2
        End If
        fgKopieren(CType(Me.ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), rows, cols)
    End Sub

    Public Sub FlexchartSpeichern()
        Dim SDialog As New SaveFileDialog()
        SDialog.Title = "Save as Image"
        SDialog.Filter = "PNG  (*.png;)|*.png"
        SDialog.FileName = ""
        SDialog.SupportMultiDottedExtensions = True
        SDialog.RestoreDirectory = True
        SDialog.CheckPathExists = False
        SDialog.AddExtension = True

        Try
            ' Nothing is written unless the user confirms the dialog and the chart is visible.
            If SDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK AndAlso Me.FlexChart1.Visible Then

                Dim ft As C1.Win.Chart.ImageFormat
                Dim fie As String = IO.Path.GetExtension(SDialog.FileName).TrimStart("."c)
                ' Enum.Parse ignores case but throws unless the extension names an ImageFormat
                ' member, before the file is opened.
                ft = [Enum].Parse(GetType(C1.Win.Chart.ImageFormat), fie, True)

                Using s As IO.Stream = SDialog.OpenFile()

                    ' The two UiDefaults values are passed as the image's width and height; any
                    ' failure here, in Enum.Parse or in opening the file ends in the message box
                    ' below.
                    Me.FlexChart1.SaveImage(s, ft, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)

                End Using

            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try

    End Sub

    Public Sub FlexchartClipboard()
        Try
            Dim ms As New System.IO.MemoryStream()
            Me.FlexChart1.SaveImage(ms, C1.Win.Chart.ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
            ' The stream must be rewound after SaveImage, or Image.FromStream would start reading
            ' at its end.
            ms.Position = 0
            System.Windows.Forms.Clipboard.SetImage(Image.FromStream(ms))
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try

    End Sub

    Public Sub FlexchartDrucken()
        Dim cp As New C1.Chart.Printing.ChartPrinter(Me.FlexChart1, False)
        cp.PageSetup()
        cp.PrinterSetup()
        Dim xscale As C1.Chart.Printing.ChartPrinter.PrintScale
        ' The flags are checked in order and the first True one wins; if none is set, xscale keeps
        ' the enum's default value.
        If Geometry.UiDefaults.ScaleToFitFlag = True Then
            xscale = C1.Chart.Printing.ChartPrinter.PrintScale.ScaleToFit
        ElseIf Geometry.UiDefaults.ScaleNoneFlag = True Then
            xscale = C1.Chart.Printing.ChartPrinter.PrintScale.None
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag = True Then
            xscale = C1.Chart.Printing.ChartPrinter.PrintScale.ScaleToWidth
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag = True Then
            xscale = C1.Chart.Printing.ChartPrinter.PrintScale.ScaleToHeight
        End If
        cp.PrintPreview(xscale)
    End Sub

    Private Sub OnSaveImageClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BildSpeichernToolStripMenuItem.Click
        FlexchartSpeichern()
    End Sub

    Private Sub OnCopyImageClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BildKopierenToolStripMenuItem.Click
        FlexchartClipboard()
    End Sub

    Private Sub OnPrintImageClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BildDruckenToolStripMenuItem.Click
        FlexchartDrucken()
    End Sub

    Private Sub OnBlankClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
End Class
End Namespace
