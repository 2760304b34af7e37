' Runs one step of a chained calculation each time Button1 is clicked. The two inputs are
' validated first, and the product of Bm and Lambda must stay below one. SolveRecurrence is then
' called with a start value taken either from CvFirst or from the previous step's CurrentRate.
' Per-step values go into arrays indexed by CurrentIndex, and running sums build up in TotalValue
' and Accumulator. Results fill Grid2 with the current step's detail, add a row to Grid1, and
' refresh the chart; the remaining handlers size Grid1's columns, forward context-menu actions for
' the grid that opened the menu, and save FlexChart1 as an image.
Imports System.IO
Namespace PMT
Partial Public Class FlowGG1
    Inherits Form

    Dim LastValue As Double
    ''' <summary>
    ''' Each step array is grown to an upper bound of CurrentIndex, so entries run from 1 to
    ''' CurrentIndex and index 0 is never filled.
    ''' </summary>
    Dim InputValues() As Double
    Dim Periods() As Double
    Dim SeriesFour() As Double
    Dim Accumulators() As Double
    Dim Outputs() As Double

    Private Sub BuildReport(a As Object, b As EventArgs) Handles Button1.Click
        Dim bmValue As Double
        Dim lambdaValue As Double
        Dim startValue As Double
        Dim cvmSquared As Double
        Dim resultK As Double
        Dim resultN As Double
        Dim indexText As String
        Dim line As String
        Dim summary As String
        ' When IsActive is set, the click only redraws the results and the chart, without
        ' computing a step or advancing CurrentIndex.
        If IsActive Then
            FillResultsGrid()
            UpdateChart()
            Exit Sub
        End If
        Dim bmCheck As Single
        Dim lambdaCheck As Single
        ' Both texts are checked by parsing as Single before any state changes, so a rejected
        ' input leaves CurrentIndex and the arrays untouched.
        If Not Single.TryParse(Bm.Text, bmCheck) OrElse Not Single.TryParse(Lambda.Text, lambdaCheck) Then
            MsgBox("", MsgBoxStyle.Critical, Me.Text)
            ProcessHelperItem(Bm)
            Exit Sub
        End If
        bmValue = bmCheck
        ' Example: Bm 0.5 with Lambda 1.8 gives 0.9 and is accepted, while Lambda 2 gives 1.0 and
        ' is rejected; the same product is the first argument passed to SolveRecurrence.
        If bmValue * lambdaCheck >= 1 Then
            MsgBox("", MsgBoxStyle.Critical, Me.Text)
            ProcessHelperItem(Bm)
            Exit Sub
        End If
        ' Once a step is accepted, Lambda and CvFirst are disabled, while Bm and Cvm stay editable
        ' for later steps.
        Lambda.Enabled = False
        CvFirst.Enabled = False
        ' Grid2 is cut back to its header row so it only ever shows the current step.
        Grid2.Rows.Count = 1
        CurrentIndex = CurrentIndex + 1
        indexText = Format(CurrentIndex, "")
        Grid2(0, 0) = "" & indexText
        ' Bm is read again at Double precision; the Single parse above served only as the check.
        bmValue = CDbl(Bm.Text)
        lambdaValue = CDbl(Lambda.Text)
        cvmSquared = CDbl(Cvm.Text) ^ 2
        ' Only the first step reads CvFirst. Every later step starts from the previous step's
        ' CurrentRate, kept in SeriesFour, so the steps form a chain.
        If CurrentIndex = 1 Then
            startValue = CDbl(CvFirst.Text)
            LastValue = startValue
        Else
            startValue = SeriesFour(CurrentIndex - 1)
        End If
        ' ReDim Preserve keeps earlier steps, so step 3, for example, gives arrays of length 4
        ' with entries 1 to 3 filled.
        ReDim Preserve Periods(CurrentIndex)
        ReDim Preserve SecondInputs(CurrentIndex)
        ReDim Preserve InputValues(CurrentIndex)
        ReDim Preserve SeriesFour(CurrentIndex)
        SecondInputs(CurrentIndex) = CDbl(Cvm.Text)
        Periods(CurrentIndex) = cvmSquared
        InputValues(CurrentIndex) = bmValue
        Global.Helpers.FlexGridHelpers.SolveRecurrence(bmValue * lambdaValue, cvmSquared, startValue, CurrentRate, resultN, resultK, lambdaValue)
        ' The CurrentRate left after the call is stored here and becomes the next step's start
        ' value.
        SeriesFour(CurrentIndex) = CurrentRate
        ' Each sum is cast to Single after every addition, so the running totals carry Single
        ' precision.
        TotalValue = CSng(TotalValue + resultK)
        Accumulator = CSng(Accumulator + resultN)

        ' Grid2 gets six lines: start value, CurrentRate, resultN, resultK, and then both running
        ' totals; summary collects the same text joined together.
        line = "" & indexText & "" & Format(startValue, "")
        Grid2.AddItem(line)
        summary = line
        line = "" & indexText & "" & Format(CurrentRate, "")
        Grid2.AddItem(line)
        summary = summary & "" & line
        line = "" & indexText & "" & Format(resultN, "")
        Grid2.AddItem(line)
        summary = summary & "" & line
        line = "" & indexText & "" & Format(resultK, "")
        Grid2.AddItem(line)
        summary = summary & "" & line
        line = "" & Format(TotalValue, "")
        Grid2.AddItem(line)
        summary = summary & "" & line
        line = "" & Format(Accumulator, "")
        Grid2.AddItem(line)
        summary = summary & "" & line

        ' Both labels show the number of the next step.
        BLabel.Text = "" & Format(CurrentIndex + 1, "") & ""
        CvLabel.Text = "" & Format(CurrentIndex + 1, "") & ""
        LastRow = CurrentIndex

        ' Each Grid1 row holds the step index, Bm, Cvm (recovered as the square root of its
        ' square), the start value, CurrentRate, resultK and resultN.
        line = indexText
        line = line & "" & Format(bmValue, "")
        line = line & "" & Format(cvmSquared ^ 0.5, "")
        line = line & "" & Format(startValue, "")
        line = line & "" & Format(CurrentRate, "")
        line = line & "" & Format(resultK, "")
        line = line & "" & Format(resultN, "")
        Grid1.AddItem(line)
        ' The per-step results are kept next to the running totals, with resultK in Accumulators
        ' and resultN in Outputs.
        ReDim Preserve Accumulators(CurrentIndex)
        ReDim Preserve Outputs(CurrentIndex)
        Accumulators(CurrentIndex) = resultK
        Outputs(CurrentIndex) = resultN
        UpdateChart()
        ProcessHelperItem(Bm)
    End Sub

    ''' <summary>
    ''' Splits Grid1's client width evenly across its columns, so 500 pixels over 5 columns gives
    ''' each column 100.
    ''' </summary>
    Private Sub AlignGridColumns(a As Object, b As EventArgs) Handles MyBase.Resize
        Dim j As Integer
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid
        grid = Grid1
        For j = 0 To grid.Cols.Count - 1
            grid.Cols(j).Width = CInt(grid.ClientSize.Width / Grid1.Cols.Count)
            grid.Cols(j).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            grid.Cols(j).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Next
        grid = Nothing
    End Sub

    ''' <summary>
    ''' After the splitter moves, each column gets a fifth of the client width, whatever the column
    ''' count.
    ''' </summary>
    Private Sub ResizeGridColumns(s As Object, d As C1.Win.C1Sizer.C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
        Dim j As Integer
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid
        grid = Grid1
        For j = 0 To grid.Cols.Count - 1
            grid.Cols(j).Width = CInt(grid.ClientSize.Width / 5)
            grid.Cols(j).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            grid.Cols(j).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Next
        grid = Nothing
    End Sub

    Private Sub OnExcelSaveClick(a As Object, b As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ' Acts on whichever grid opened the context menu.
        ApplyHelperPair(CType(ContextMenu1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), "")
    End Sub

    Private Sub OnPrintClick(a As Object, b As EventArgs) Handles DruckenToolStripMenuItem.Click
        ApplyHelperValue(CType(ContextMenu1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), "")
    End Sub

    Private Sub OnTexCopyClick(a As Object, b As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer
        ' Sizes are picked by the source control's name; if neither branch matches, both counts
        ' stay 0.
        If ContextMenu1.SourceControl.Name = "" Then
            rowCount = Grid1.Rows.Count
            colCount = Grid1.Cols.Count
        ElseIf ContextMenu1.SourceControl.Name = "" Then
            rowCount = Grid2.Rows.Count
            colCount = Grid2.Cols.Count
        End If
        ApplyHelperRange(CType(ContextMenu1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
    End Sub

    Private Sub OnCopyClick(a As Object, b As EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer
        If ContextMenu1.SourceControl.Name = "" Then
            rowCount = Grid1.Rows.Count
            colCount = Grid1.Cols.Count
        ElseIf ContextMenu1.SourceControl.Name = "" Then
            rowCount = Grid2.Rows.Count
            colCount = Grid2.Cols.Count
        End If
        ApplyHelperSpan(CType(ContextMenu1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
    End Sub

    ''' <summary>
    ''' Shows a save dialog and writes FlexChart1 as an image whose format comes from the chosen
    ''' file extension.
    ''' </summary>
    Public Sub FlexchartSpeichern()
        Dim saveDialog As SaveFileDialog
        Dim chartFormat As C1.Win.Chart.ImageFormat
        saveDialog = New SaveFileDialog
        saveDialog.Filter = ""
        saveDialog.DefaultExt = ""
        saveDialog.FileName = ""
        saveDialog.OverwritePrompt = True
        saveDialog.CheckPathExists = True
        saveDialog.RestoreDirectory = False
        saveDialog.ValidateNames = True
        Dim fileOpened As Boolean = False
        Try
            ' Nothing is written if the dialog is cancelled or the chart is hidden.
            If saveDialog.ShowDialog(Me) = DialogResult.OK AndAlso FlexChart1.Visible Then
                Dim ext As Object = Path.GetExtension(saveDialog.FileName).TrimStart("."c)
                ' An extension such as ".png" becomes "png" and is matched against the enum names
                ' ignoring case; an extension with no match throws and lands in the Catch.
                chartFormat = CType([Enum].Parse(GetType(C1.Win.Chart.ImageFormat), ext.ToString(), True), C1.Win.Chart.ImageFormat)
                Using imageStream As Stream = saveDialog.OpenFile()
                    fileOpened = True
                    FlexChart1.SaveImage(imageStream, chartFormat, Global.Geometry.UiDefaults.LevelCount, Global.Geometry.UiDefaults.SlotCount)
                End Using
            End If
        Catch ex As Exception
            ' fileOpened turns true only once the stream is open, so a failure before that, such
            ' as a bad extension, leaves any existing file alone, and only a partly written file
            ' is deleted.
            If fileOpened AndAlso File.Exists(saveDialog.FileName) Then
                Try
                    File.Delete(saveDialog.FileName)
                Catch
                End Try
            End If
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

End Class
End Namespace
