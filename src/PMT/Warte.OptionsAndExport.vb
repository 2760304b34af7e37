' Switches which input fields can be edited and clears earlier results from FlexGrid2 and
' FlexChart1 when the option buttons change. It also exports a grid or the chart from context-menu
' items. Grid items act on whichever C1FlexGrid opened ContextMenuStrip1 and hand it to
' SaveGridAsExcel, PrintGrid, CopyGrid or CopyGridAsTex. Chart items go through
' FlexchartSpeichern, FlexchartClipboard and FlexchartDrucken. Geometry.UiDefaults supplies the
' image size and the print scaling flags.
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer
Imports C1.Win.Chart
Imports C1.Chart.Printing

Namespace PMT
Partial Public Class Warte
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is reset unless Option2 is checked.
    ''' </summary>
    Private Sub OnOption2CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option2.CheckedChanged
        ' The other three option handlers run on both checking and unchecking, but this one acts
        ' only when Option2 becomes checked.
        If Option2.Checked Then
            ' Setting Rows.Count to 1 drops every row after the first, discarding earlier results,
            ' so a mode change never leaves old output in the grid.
            FlexGrid2.Rows.Count = 1
            ServerCount.Enabled = False
            MaximalCustomerCount.Enabled = False
            mebvart.Enabled = False
            mebvart.Text = Format(1, "")
            ServerCount.Text = ""
            MaximalCustomerCount.Text = ""
            FlexChart1.Series.Clear()
            FlexChart1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Runs whenever Option3 is checked or unchecked; ServerCount stays editable and keeps its
    ''' text, and only the maximal customer count is cleared.
    ''' </summary>
    Private Sub OnOption3CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option3.CheckedChanged
        FlexGrid2.Rows.Count = 1
        ServerCount.Enabled = True
        MaximalCustomerCount.Enabled = False
        mebvart.Enabled = False
        mebvart.Text = Format(1, "")
        MaximalCustomerCount.Text = ""
        FlexChart1.Series.Clear()
        FlexChart1.Visible = True
    End Sub

    ''' <summary>
    ''' Both counts are enabled in this mode, and ServerCount's text is left as typed.
    ''' </summary>
    Private Sub OnOption1CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option1.CheckedChanged
        FlexGrid2.Rows.Count = 1
        ServerCount.Enabled = True
        MaximalCustomerCount.Enabled = True
        mebvart.Enabled = False
        mebvart.Text = Format(1, "")
        MaximalCustomerCount.Text = ""
        FlexChart1.Series.Clear()
        FlexChart1.Visible = True
    End Sub

    Private Sub OnOption4CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option4.CheckedChanged
        FlexGrid2.Rows.Count = 1
        ServerCount.Enabled = False
        MaximalCustomerCount.Enabled = False
        mebvart.Enabled = True
        ' mebvart is the square of the reciprocal of mebmue, so mebmue "4" gives (1/4)^2 = 0.0625.
        ' Empty or non-numeric mebmue text makes CSng throw, and nothing here catches it.
        mebvart.Text = CStr((1 / CSng(mebmue.Text)) ^ 2)
        ServerCount.Text = ""
        MaximalCustomerCount.Text = ""
        FlexChart1.Series.Clear()
        ' With the chart hidden in this mode, FlexchartSpeichern shows its dialog but writes
        ' nothing, because it saves only a visible chart.
        FlexChart1.Visible = False
    End Sub

    Private Sub OnSplitterMoved(ByVal sender As Object, ByVal e As C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
        ' Re-fits the columns after the splitter changes the space the grids have; no event data
        ' is needed.
        AutoSizeColumns(Nothing, Nothing)
    End Sub

    Private Sub OnExcelSaveClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        SaveGridAsExcel(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    Private Sub OnPrintClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DruckenToolStripMenuItem.Click
        PrintGrid(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    Private Sub OnCopyClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim r As Integer
        Dim c As Integer
        ' An unnamed source control gets FlexGrid1's dimensions and a named one gets FlexGrid2's,
        ' while the source control itself is what CopyGrid receives.
        If ContextMenuStrip1.SourceControl.Name = "" Then
            r = FlexGrid1.Rows.Count
            c = FlexGrid1.Cols.Count
        Else
            r = FlexGrid2.Rows.Count
            c = FlexGrid2.Cols.Count
        End If
        CopyGrid(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), r, c)
    End Sub

    Private Sub OnTexCopyClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim r As Integer
        Dim c As Integer
        If ContextMenuStrip1.SourceControl.Name = "" Then
            r = FlexGrid1.Rows.Count
            c = FlexGrid1.Cols.Count
        Else
            r = FlexGrid2.Rows.Count
            c = FlexGrid2.Cols.Count
        End If
        CopyGridAsTex(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), r, c)
    End Sub

    Public Sub FlexchartSpeichern()
        Dim fmt As ImageFormat
        Dim sfd = New SaveFileDialog()
        sfd.Filter = ""
        sfd.Title = ""
        sfd.FileName = ""
        sfd.OverwritePrompt = True
        sfd.CheckPathExists = True
        sfd.RestoreDirectory = False
        sfd.ValidateNames = True

        Try
            ' The file is written only when the user confirms the dialog and the chart is shown.
            If sfd.ShowDialog(Me) = DialogResult.OK AndAlso FlexChart1.Visible Then
                Dim ext = Path.GetExtension(sfd.FileName).TrimStart("."c)
                ' The file extension must match an ImageFormat member name, ignoring case. Any
                ' other extension throws before the file is opened, and the Catch below shows it.
                fmt = CType([Enum].Parse(GetType(ImageFormat), CStr(ext), True), ImageFormat)
                ' The Using block closes the stream even if SaveImage throws.
                Using st As Stream = sfd.OpenFile()
                    FlexChart1.SaveImage(st, fmt, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Public Sub FlexchartClipboard()
        Try
            Dim st = New MemoryStream()

            FlexChart1.SaveImage(st, CType(0, ImageFormat), Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
            ' Writing leaves the position at the end of the data, so it must be rewound for
            ' Image.FromStream to read the image from the start.
            st.Position = 0
            Clipboard.SetImage(System.Drawing.Image.FromStream(st))
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Public Sub FlexchartDrucken()
        ' The page and printer setup dialogs are shown before the scale is chosen and Print is
        ' called.
        Dim prn = New ChartPrinter(FlexChart1, False)
        prn.PageSetup()
        prn.PrinterSetup()

        Dim scale As ChartPrinter.PrintScale
        ' The flags are tested in order and the first one set wins; if none is set, scale keeps
        ' its default of 0, the same value the ScaleNoneFlag branch assigns.
        If Geometry.UiDefaults.ScaleToFitFlag Then
            scale = CType(1, ChartPrinter.PrintScale)
        ElseIf Geometry.UiDefaults.ScaleNoneFlag Then
            scale = CType(0, ChartPrinter.PrintScale)
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag Then
            scale = CType(3, ChartPrinter.PrintScale)
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag Then
            scale = CType(2, ChartPrinter.PrintScale)
        End If
        prn.Print(scale)
    End Sub

    Private Sub OnSaveImageClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BildSpeichernToolStripMenuItem.Click
        FlexchartSpeichern()
    End Sub

    Private Sub OnCopyImageClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BildKopierenToolStripMenuItem.Click
        FlexchartClipboard()
    End Sub

    Private Sub OnPrintImageClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BildDruckenToolStripMenuItem.Click
        FlexchartDrucken()
    End Sub
End Class
End Namespace
