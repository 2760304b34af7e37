' Lays out the form's three grids and a row of per-sample input fields, and exports the chart as
' an image file, a clipboard image or a printout. Form Resize and splitter moves both go through
' FormatGridColumns, which stretches List1, List2 and List3 to fill their client width. When NpBox
' loses focus with a count from 3 to 10, ArrangeControls resets IterationIndex, IsConverged and
' the first two grids, shows that many fields in TableLayoutPanel2 and sets List3 to one column
' more than the count. Menu handlers only delegate to the export routines or to grid routines that
' receive the grid the context menu was opened on.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer
Imports C1.Win.Chart
Imports System.IO
Imports C1.Chart.Printing

Namespace PMT
Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Set to True each time ArrangeControls accepts a count; nothing in this file reads it.
    ''' </summary>
    Private IsConverged As Boolean

    ''' <summary>
    ''' The sender and event arguments are never read, so OnSplitterMoved can call this with
    ''' Nothing.
    ''' </summary>
    Private Sub FormatGridColumns(sender As Object, e As EventArgs) Handles MyBase.Resize
        Dim colnumber As Integer
        Dim fg1 As C1FlexGrid
        Dim fg2 As C1FlexGrid
        Dim fg3 As C1FlexGrid

        fg1 = Me.List1
        ' CInt rounds to even on .5, so a 301 px grid gets 150 px per column and the column pair
        ' can come out one pixel short.
        fg1.Cols(0).Width = CInt(fg1.ClientSize.Width * 0.5)
        fg1.Cols(1).Width = CInt(fg1.ClientSize.Width * 0.5)
        fg1.Cols(0).TextAlign = TextAlignEnum.LeftCenter
        fg1.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        fg1.EndUpdate()
        fg1.Refresh()
        fg1 = Nothing

        fg2 = Me.List2
        fg2.Cols(0).Width = CInt(fg2.ClientSize.Width * 0.5)
        fg2.Cols(1).Width = CInt(fg2.ClientSize.Width * 0.5)
        Me.List2.Cols(0).TextAlign = TextAlignEnum.LeftCenter
        fg2.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        fg2.EndUpdate()
        fg2.Refresh()
        fg2 = Nothing

        fg3 = Me.List3
        For colnumber = 0 To Me.List3.Cols.Count - 1
            fg3.Cols(colnumber).TextAlign = TextAlignEnum.CenterCenter
            ' Width is split evenly over the current column count, which ArrangeControls sets to
            ' SampleCount + 1; with 4 samples and a 500 px client that gives 5 columns of 100 px.
            fg3.Cols(colnumber).Width = CInt(fg3.ClientSize.Width * (1 / Me.List3.Cols.Count))
        Next colnumber
        fg3.EndUpdate()
        fg3.Refresh()
        fg3 = Nothing
    End Sub

    ''' <summary>
    ''' KeyPress filter: it clears any earlier error first, then lets through digits, control keys
    ''' such as backspace, and the separator only if the text does not already contain one. Any
    ''' other key shows the error and sets Handled, so the character is never inserted.
    ''' </summary>
    Public Sub Numein(ByVal sender As Object, ByVal e As KeyPressEventArgs)

        Dim DezZahl As Char

        Me.ErrorProvider1.SetError(DirectCast(sender, Control), "")
        ' The one accepted separator character is taken from Geometry.UiDefaults.DefaultValue.
        DezZahl = CChar(Geometry.UiDefaults.DefaultValue)

        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = DezZahl And sender.Text.IndexOf(DezZahl) = -1)) Then
            Me.ErrorProvider1.SetError(DirectCast(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Non-numeric text leaves every control untouched, and a count outside 3 to 10 only shows the
    ''' limit error. Rows 0 to 2 of columns 1 to SampleCount are shown and the rest up to column 10
    ''' are hidden, so a count of 4 shows columns 1 to 4 and hides 5 to 10.
    ''' </summary>
    Private Sub ArrangeControls(sender As Object, e As EventArgs) Handles NPbox.LostFocus
        Dim i As Integer
        Dim ctrl As Control

        If Not IsNumeric(Me.NpBox.Text) Then
            Exit Sub
        End If
        ' CInt rounds, so "4.6" becomes 5. A numeric value too large for Integer throws here,
        ' because nothing in this method catches it.
        SampleCount = CInt(Me.NpBox.Text)

        If SampleCount < 3 Then
            Me.ShowLowerLimitError(Me.NpBox, 3, Localization.SharedState.RangeHint)
        ElseIf SampleCount > 10 Then
            Me.ShowUpperLimitError(Me.NpBox, 10, Localization.SharedState.RangeHint)
        Else
            Me.Button1.Enabled = True
            Me.NpBox.Enabled = True
            IterationIndex = 0
            ' Keeps only the first row of each grid, dropping results from the previous run.
            Me.List1.Rows.Count = 1
            Me.List2.Rows.Count = 1
            Me.Button1.Text = "" & Format(1, "")
            IsConverged = True

            For i = 1 To SampleCount
                ' Column 0 is never touched. Each cell of columns 1 to 10 in rows 0 to 2 must hold
                ' a control, or ctrl is Nothing and the next line throws.
                ctrl = Me.TableLayoutPanel2.GetControlFromPosition(i, 0)
                If ctrl.Text = "" Then
                    ctrl.Text = Format(1, "")
                    ctrl.Anchor = AnchorStyles.Left
                End If
                ctrl.Visible = True

                ctrl = Me.TableLayoutPanel2.GetControlFromPosition(i, 1)
                If ctrl.Text = "" Then
                    ctrl.Text = Format(1, "")
                    ctrl.Anchor = AnchorStyles.Left
                End If
                ctrl.Visible = True
                ' The last sample's row-1 field is cleared and disabled, so only SampleCount - 1
                ' fields in that row stay editable.
                If i = SampleCount Then
                    ctrl.Enabled = False
                    ctrl.Text = ""
                Else
                    ctrl.Enabled = True
                End If

                ctrl = Me.TableLayoutPanel2.GetControlFromPosition(i, 2)
                ctrl.Anchor = AnchorStyles.Left
                If ctrl.Text = "" Then
                    ctrl.Text = ""
                End If
                ctrl.Visible = True
                ctrl.Enabled = False
            Next i

            ' Hiding columns above the count matters when a smaller count follows a larger one, so
            ' stale fields from the earlier run do not stay visible.
            For i = SampleCount + 1 To 10
                Me.TableLayoutPanel2.GetControlFromPosition(i, 0).Visible = False
                Me.TableLayoutPanel2.GetControlFromPosition(i, 1).Visible = False
                Me.TableLayoutPanel2.GetControlFromPosition(i, 2).Visible = False
            Next i

            Me.List3.Cols.Count = SampleCount + 1
        End If
    End Sub

    ''' <summary>
    ''' Moving the splitter resizes the grids without raising the form's Resize event, so the column
    ''' widths are recomputed here.
    ''' </summary>
    Private Sub OnSplitterMoved(sender As Object, e As C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
        FormatGridColumns(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Nothing is written unless the dialog returns OK and the chart is visible.
    ''' </summary>
    Public Sub FlexchartSpeichern()
        Dim dlg As SaveFileDialog = New SaveFileDialog
        dlg.Filter = "alle Dateien (*.*) | *.*"
        dlg.Title = "Bild speichern"
        dlg.FileName = ""
        dlg.OverwritePrompt = True
        dlg.CheckPathExists = True
        dlg.RestoreDirectory = False
        dlg.ValidateNames = True

        Try
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK AndAlso Me.C1FlexChart1.Visible Then

                ' output image
                Dim imf As ImageFormat
                Dim xfer() As String

                ' A name without a dot splits into one piece, so the whole name is parsed. An
                ' unmatched name throws before OpenFile, so no file is created, and the error is
                ' shown by the Catch below.
                xfer = Path.GetFileName(dlg.FileName).Split(CType(".", Char))
                ' The format comes from the text after the last dot of the file name, matched
                ' case-insensitively, so "chart.png" gives Png.
                imf = CType([Enum].Parse(GetType(ImageFormat), xfer(xfer.Length - 1), True), ImageFormat)

                Using sOut As Stream = dlg.OpenFile()
                    ' Both size arguments come from Geometry.UiDefaults, not from the chart's
                    ' on-screen size.
                    Me.C1FlexChart1.SaveImage(sOut, imf, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)

                End Using
            End If

        Catch ex As Exception
            ' Every failure in this method, whether parsing, file access or rendering, ends here
            ' as a message box instead of propagating.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Public Sub FlexchartClipboard()
        Try

            Dim oStream As Object
            oStream = New MemoryStream()

            Me.C1FlexChart1.SaveImage(CType(oStream, Stream), ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
            ' SaveImage leaves the stream at its end, so without the rewind Image.FromStream would
            ' find no data.
            CType(oStream, Stream).Position = 0
            Clipboard.SetImage(Image.FromStream(CType(oStream, Stream)))

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Public Sub FlexchartDrucken()
        ' Only the first flag that is True, tested in the order Fit, None, Width, Height, picks
        ' the scale. If none is set, eDruckart keeps the enum's default value.
        Dim cp As New ChartPrinter(Me.C1FlexChart1, False)
        cp.ShowPageSetup()
        cp.ShowPrintSetup()

        Dim eDruckart As ChartPrinter.PrintScale
        If Geometry.UiDefaults.ScaleToFitFlag = True Then
            eDruckart = ChartPrinter.PrintScale.Fit
        ElseIf Geometry.UiDefaults.ScaleNoneFlag = True Then
            eDruckart = ChartPrinter.PrintScale.None
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag = True Then
            eDruckart = ChartPrinter.PrintScale.Width
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag = True Then
            eDruckart = ChartPrinter.PrintScale.Height
        End If

        cp.PrintChart(eDruckart)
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

    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ' The grid is the control the context menu was opened on. DirectCast throws if that
        ' control is not a C1FlexGrid.
        AssignControlValue(DirectCast(Me.ContextMenuStrip1.SourceControl, C1FlexGrid), "Schichtverhältnis")
    End Sub

    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
        ' Passes the same grid and the same fixed string as the Excel item above, but to
        ' BindControlValue.
        BindControlValue(DirectCast(Me.ContextMenuStrip1.SourceControl, C1FlexGrid), "Schichtverhältnis")
    End Sub

End Class
End Namespace
