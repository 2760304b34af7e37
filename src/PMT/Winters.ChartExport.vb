' Opens a data file and exports charts and grids for the form, and filters numeric key input.
' OpenFileClick reads only the first line of the chosen file to check that it is numeric, resets
' per-file state and enables the input controls. The context-menu handlers pass whichever chart or
' grid opened the menu to the save, clipboard, print and grid-export routines. The last two
' handlers double or halve the shared _errorSum, bounded below by 1.
Imports System.IO
Imports C1.Chart.Printing
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart
Imports Geometry
Imports Localization

Namespace PMT
Partial Public Class Winters
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Opened anew on each file selection and closed in both branches once the first line has been
    ''' read.
    ''' </summary>
    Dim exLesen As StreamReader
    Dim Numeingefunden As Boolean

    ''' <summary>
    ''' KeyPress filter that accepts digits, control keys and the UiDefaults.DefaultValue character.
    ''' Because And binds tighter than Or, the "not already in the text" check applies only to that
    ''' character, so a second one is rejected. The error is cleared first, so only the latest
    ''' rejected key shows one.
    ''' </summary>
    Public Sub Numein(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)

        ErrorProvider1.SetError(CType(sender, Control), "")
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = UiDefaults.DefaultValue And sender.Text.IndexOf(UiDefaults.DefaultValue) = -1) Then
            ErrorProvider1.SetError(CType(sender, Control), SharedState.OkOnly2)
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' On leaving the field, a value above 1 becomes 1, and a value of 1 or less stays as typed.
    ''' </summary>
    Private Sub CapBetaAtOne(sender As Object, e As EventArgs) Handles Beta.Leave
        If CDbl(Beta.Text) > 1 Then
            Beta.Text = 1.0F
        End If
    End Sub

    Private Sub OpenFileClick(sender As System.Object, e As System.EventArgs) Handles OeffnenToolStripMenuItem.Click
        Dim Datei As OpenFileDialog
        Datei = OpenFileDialog1

        Datei.DefaultExt = ""
        Datei.CheckFileExists = True
        Datei.Filter = ""
        Datei.Title = SharedState.FileFilter
        Datei.FileName = ""

        ' On OK, the chosen path is stored, the file is marked loaded and _periodCount is reset to
        ' -1 before anything is read.
        If Datei.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            _inputPath = Datei.FileName
            UiDefaults.LastFileName = Datei.FileName
            UiDefaults.NullValue = _inputPath
            Me.Text = UiDefaults.EmptyValue & "" & UiDefaults.NullValue
            _isFileLoaded = True
            _periodCount = -1

            ' _columnIndex is a class field used as the loop variable, so after the loop it holds
            ' _fixedRowCount + 1.
            If UiDefaults.StartValues(1) = 0 Then
                For _columnIndex = 1 To _fixedRowCount
                    _coefficients(_columnIndex) = 1
                Next
            End If

            NZein.Enabled = True
            B00EIN.Enabled = True
            B10EIN.Enabled = True
            Alpha.Enabled = True
            Beta.Enabled = True
            Gamma.Enabled = True
            Yt.Enabled = True
            Button1.Text = "" & SharedState.StartButtonSuffix

            ' Only the first line is read here. It decides whether the file is accepted.
            exLesen = New StreamReader(_inputPath)
            Numeingefunden = False
            _fileContents = exLesen.ReadLine()

            ' For a numeric first line, the value goes into Yt, List1 is cut to 2 rows and List2
            ' to 1, and both charts lose their series, so no earlier results stay visible.
            If IsNumeric(_fileContents) Then
                lblBeobachtungswert.Text = ""
                If UiDefaults.DefaultValue = "" Then
                    _fileContents = Replace(_fileContents, "", "")
                End If
                If UiDefaults.DefaultValue = "" Then
                    _fileContents = Replace(_fileContents, "", "")
                End If
                Yt.Text = _fileContents
                List1.Rows.Count = 2
                List2.Rows.Count = 1
                FlexChart2.Series.Clear()
                FlexChart1.Series.Clear()
                exLesen.Close()
            Else
                exLesen.Close()
                MsgBox(SharedState.NotNumericText & "" & SharedState.LineLabelText & "" & Str(0) & "" & SharedState.ValueLabelText & "" & _fileContents & "" & SharedState.CheckFileText, MsgBoxStyle.Information, Me.Text)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Each column gets an equal share of the client width, rounded by CInt: for example, 500 px
    ''' over 3 columns gives 166.67, so each column is 167.
    ''' </summary>
    Private Sub FitColumnsToWidth(sender As Object, e As EventArgs)
        Dim i As Integer

        With Me.List1
            For i = 0 To .Cols.Count - 1
                .Cols(i).Width = CInt(.ClientSize.Width / .Cols.Count)
                .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
        End With
    End Sub
    ''' <summary>
    ''' Runs the same layout as FitColumnsToWidth once the form is first shown.
    ''' </summary>
    Private Sub AlignGridCells(sender As Object, e As EventArgs) Handles Me.Shown
        Dim i As Integer

        With Me.List1
            For i = 0 To .Cols.Count - 1
                .Cols(i).Width = CInt(.ClientSize.Width / .Cols.Count)
                .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
        End With
    End Sub

    ''' <summary>
    ''' The image format comes from the chosen file's extension, parsed case-insensitively:
    ''' "chart.PNG" gives "PNG" and then ImageFormat.Png. An extension with no matching member makes
    ''' Parse throw, which the Catch reports. Nothing is written when the chart is hidden.
    ''' </summary>
    Public Sub FlexchartSpeichern(Flexchart As FlexChart)
        Dim speicher As SaveFileDialog

        Try

            speicher = New SaveFileDialog

            With speicher

                .Filter = vbNullString

                .DefaultExt = ""

                .FileName = ""

                .OverwritePrompt = True

                .CheckPathExists = True

                .RestoreDirectory = False

                .ValidateNames = True

                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    If Flexchart.Visible Then
                        Dim Suffix = Path.GetExtension(speicher.FileName).TrimStart("."c)
                        Dim format As ImageFormat = CType([Enum].Parse(GetType(ImageFormat), Suffix, True), ImageFormat)
                        Using s As Stream = .OpenFile()
                            Flexchart.SaveImage(s, format, UiDefaults.LevelCount, UiDefaults.SlotCount)
                        End Using
                    End If

                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' Renders a PNG into memory and rewinds it to position 0 so that Image.FromStream reads from
    ''' the start.
    ''' </summary>
    Public Sub FlexchartClipboard(Flexchart As FlexChart)

        Try
            Dim stream = New MemoryStream()
            Flexchart.SaveImage(stream, ImageFormat.Png, UiDefaults.LevelCount, UiDefaults.SlotCount)
            stream.Position = 0
            Clipboard.SetImage(Image.FromStream(stream))
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Shows the page and printer setup dialogs, then picks the scale from the first set flag in
    ''' the order Fit, None, Width, Height.
    ''' </summary>
    Public Sub FlexchartDrucken(Flexchart As FlexChart)


        Dim printer As New ChartPrinter(Flexchart, False)

        printer.PageSetup()

        printer.PrinterSetup()

        Dim pscale As ChartPrinter.PrintScale

        If UiDefaults.ScaleToFitFlag Then
            pscale = ChartPrinter.PrintScale.Fit
        ElseIf UiDefaults.ScaleNoneFlag Then
            pscale = ChartPrinter.PrintScale.None
        ElseIf UiDefaults.ScaleToWidthFlag Then
            pscale = ChartPrinter.PrintScale.Width
        ElseIf UiDefaults.ScaleToHeightFlag Then
            pscale = ChartPrinter.PrintScale.Height
        End If

        printer.PrintChart(pscale)

    End Sub


#Region "Exportknöpfe"
    ''' <summary>
    ''' SourceControl is the control that opened the shared context menu, so one menu serves every
    ''' chart it is attached to.
    ''' </summary>
    Private Sub SaveChartClick(sender As Object, e As System.EventArgs) Handles SaveImageToolStripMenuItem.Click
        Me.FlexchartSpeichern(CType(ChartContextMenuStrip.SourceControl, FlexChart))
    End Sub

    Private Sub CopyChartClick(sender As Object, e As EventArgs) Handles CopyImageToolStripMenuItem.Click
        Call FlexchartClipboard(CType(ChartContextMenuStrip.SourceControl, FlexChart))
    End Sub


    Private Sub PrintChartClick(sender As Object, e As EventArgs) Handles PrintImageToolStripMenuItem.Click
        Call FlexchartDrucken(CType(ChartContextMenuStrip.SourceControl, FlexChart))
    End Sub

    Private Sub ExportGridClick(sender As Object, e As EventArgs) Handles ExcelSaveToolStripMenuItem.Click
        ExportGridToFile(CType(GridContextMenuStrip.SourceControl, C1FlexGrid), "Graph")
    End Sub

#End Region

    ''' <summary>
    ''' Reading Series(0) throws when FlexChart1 has no series, and the empty Catch then leaves
    ''' _errorSum unchanged.
    ''' </summary>
    Private Sub ZoomInClick(sender As Object, e As EventArgs) Handles PlusToolStripMenuItem.Click
        Try
            Dim s As C1.Win.Chart.Series = Me.FlexChart1.Series(0)
            _errorSum *= 2
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Halves and rounds to even, with a floor of 1: 5 becomes 2.5 and rounds to 2, 3 becomes 1.5
    ''' and rounds to 2, and 2 or less becomes 1.
    ''' </summary>
    Private Sub ZoomOutClick(sender As Object, e As EventArgs) Handles MinusToolStripMenuItem.Click
        Try
            Dim s As C1.Win.Chart.Series = Me.FlexChart1.Series(0)
            If _errorSum > 2 Then
                _errorSum /= 2
                _errorSum = Math.Round(_errorSum, 0)
            Else
                _errorSum = 1
            End If
        Catch ex As Exception
        End Try

    End Sub

End Class
End Namespace
