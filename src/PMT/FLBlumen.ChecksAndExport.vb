' Handles this form's input checks, chart export and grid context-menu actions. The key handler
' blocks unwanted characters, and the LostFocus handlers keep Mstat and Nmax within 2 to 50 and
' reset Vk when it is empty or zero. FlexChart1 can be saved to a file, copied to the clipboard or
' printed, and the chart menu items only forward to these routines. The grid menu items act on
' ContextMenuStrip1.SourceControl, cast to C1FlexGrid, so that control must be a grid or the cast
' throws.
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart
Imports C1.Chart.Printing
Imports System.IO
Imports Geometry
Imports Localization

Namespace PMT
Partial Public Class FLBlumen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears the control's error first, so a valid key removes an earlier warning. A rejected key
    ''' sets the error and marks the event handled, which keeps the character out of the box.
    ''' </summary>
    Public Sub Numein(sender As Object, e As KeyPressEventArgs)

        FormData.SetError(CType(sender, System.Windows.Forms.Control), "")
        ' Digits and control keys always pass. The DefaultValue character passes only when the
        ' nested CallByName result is -1. Because this uses Or rather than OrElse, every operand,
        ' including the CallByName calls, is evaluated on every key.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = UiDefaults.DefaultValue And CallByName(CallByName(sender, "", CallType.Get), "", CallType.Method, UiDefaults.DefaultValue) = -1)) Then
            FormData.SetError(CType(sender, System.Windows.Forms.Control), SharedState.OkOnly2)
            e.Handled = True
        End If

    End Sub

    Private Sub OnFormResize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize

        With List1
            ' The corner caption is written again on every resize.
            List1(0, 0) = SharedState.CornerCaption
            For C = 0 To .Cols.Count - 1
                ' Every column gets a sixth of the client width, whatever the column count. For
                ' example, a width of 600 gives 100 per column.
                .Cols(C).Width = CInt(.ClientSize.Width / 6)
                .Cols(C).TextAlign = TextAlignEnum.CenterCenter
                .Cols(C).TextAlignFixed = TextAlignEnum.CenterCenter
            Next C
        End With

    End Sub

    Private Sub CheckMstatRange(ByVal sender As Object, ByVal e As EventArgs) Handles Mstat.LostFocus

        ' Mstat must convert with CInt; an empty box counts as below 2. Below 2 it goes to
        ' ShowMinMessage with 2, above 50 to ShowMaxMessage with 50, and 2 through 50 stay as typed.
        If Mstat.Text = "" OrElse CInt(Mstat.Text) < 2 Then
            ShowMinMessage(Mstat, 2, SharedState.MstatRangeMessage)
        ElseIf CInt(Mstat.Text) > 50 Then
            ShowMaxMessage(Mstat, 50, SharedState.MstatRangeMessage)
        End If

    End Sub

    Private Sub CheckNmaxRange(ByVal sender As Object, ByVal e As EventArgs) Handles Nmax.LostFocus

        ' Uses the same 2 to 50 bounds as Mstat. Text that is not numeric makes CInt throw.
        If Nmax.Text = "" OrElse CInt(Nmax.Text) < 2 Then
            ShowMinMessage(Nmax, 2, SharedState.NmaxRangeMessage)
        ElseIf CInt(Nmax.Text) > 50 Then
            ShowMaxMessage(Nmax, 50, SharedState.NmaxRangeMessage)
        End If

    End Sub

    Private Sub CheckVkZero(ByVal sender As Object, ByVal e As EventArgs) Handles VK.LostFocus

        ' Only an empty box or a value of zero is reset; any other number stays. Text that is not
        ' numeric makes CSng throw.
        If Vk.Text = "" OrElse CSng(Vk.Text) = 0 Then
            ClearHelperState(Vk)
        End If

    End Sub

    Public Sub FlexchartSpeichern()

        Dim saveDialog As New SaveFileDialog()
        saveDialog.Filter = ""
        saveDialog.DefaultExt = ""
        saveDialog.FileName = ""
        saveDialog.OverwritePrompt = True
        saveDialog.CheckPathExists = True
        saveDialog.RestoreDirectory = False
        saveDialog.ValidateNames = True
        Try
            ' Nothing is written if the dialog is cancelled or the chart is hidden.
            If saveDialog.ShowDialog(Me) = DialogResult.OK AndAlso FlexChart1.Visible Then
                Dim extension As Object = Path.GetExtension(saveDialog.FileName).TrimStart("."c)
                ' The format comes from the file extension and is matched ignoring case, so
                ' "chart.PNG" gives ImageFormat.Png. An unknown extension makes Enum.Parse throw
                ' before the file is opened, and the message box below reports it.
                Dim format As ImageFormat = CType([Enum].Parse(GetType(ImageFormat), CStr(extension), True), ImageFormat)
                Using imageStream As Stream = saveDialog.OpenFile()
                    FlexChart1.SaveImage(imageStream, format, UiDefaults.LevelCount, UiDefaults.SlotCount)
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try

    End Sub

    Public Sub FlexchartClipboard()

        Try
            Dim imageStream As Object = New MemoryStream()
            FlexChart1.SaveImage(CType(imageStream, Stream), ImageFormat.Png, UiDefaults.LevelCount, UiDefaults.SlotCount)
            ' Rewinds the stream after SaveImage so that Image.FromStream reads the picture from
            ' its start.
            CType(imageStream, Stream).Position = 0
            Clipboard.SetImage(Image.FromStream(CType(imageStream, Stream)))
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try

    End Sub

    Public Sub FlexchartDrucken()

        Dim printer As New ChartPrinter(FlexChart1, False)
        ' Page setup is shown before print setup, and both use the same printer object.
        ShowPageSetup(printer)
        ShowPrintSetup(printer)
        Dim scale As ChartPrinter.PrintScale
        ' The first flag that is set decides the scale. If no flag is set, scale keeps its default
        ' of 0, the same value as the ScaleNoneFlag branch.
        If UiDefaults.ScaleToFitFlag Then
            scale = CType(1, ChartPrinter.PrintScale)
        ElseIf UiDefaults.ScaleNoneFlag Then
            scale = CType(0, ChartPrinter.PrintScale)
        ElseIf UiDefaults.ScaleToWidthFlag Then
            scale = CType(3, ChartPrinter.PrintScale)
        ElseIf UiDefaults.ScaleToHeightFlag Then
            scale = CType(2, ChartPrinter.PrintScale)
        End If
        PrintChart(printer, scale)

    End Sub

    Private Sub OnSaveChartClick(ByVal sender As Object, ByVal e As EventArgs) Handles BildSpeichernToolStripMenuItem.Click
        FlexchartSpeichern()
    End Sub

    Private Sub OnCopyChartClick(ByVal sender As Object, ByVal e As EventArgs) Handles BildKopierenToolStripMenuItem.Click
        FlexchartClipboard()
    End Sub

    Private Sub OnPrintChartClick(ByVal sender As Object, ByVal e As EventArgs) Handles BildDruckenToolStripMenuItem.Click
        FlexchartDrucken()
    End Sub

    Private Sub OnPrintClick(ByVal sender As Object, ByVal e As EventArgs) Handles DruckenToolStripMenuItem.Click
        ApplyHelperValue(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    Private Sub OnExcelSaveClick(ByVal sender As Object, ByVal e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ApplyHelperOption(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    Private Sub OnCopyClick(ByVal sender As Object, ByVal e As EventArgs) Handles KopierenToolStripMenuItem.Click

        Dim rowCount, colCount As Integer
        ' List1's full row and column counts are passed only when the Name test passes; otherwise
        ' both counts stay 0.
        If ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = List1.Rows.Count
            colCount = List1.Cols.Count
        End If
        MergeHelperRange(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)

    End Sub

    Private Sub OnTexCopyClick(ByVal sender As Object, ByVal e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click

        Dim rowCount, colCount As Integer
        ' Works like the copy handler: the counts are filled only when the Name test passes and
        ' otherwise stay 0.
        If ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = List1.Rows.Count
            colCount = List1.Cols.Count
        End If
        ApplyHelperRange(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)

    End Sub

End Class
End Namespace
