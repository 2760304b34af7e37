' The form's context-menu handlers export its grids and charts. Grid items print, export or copy
' whichever C1FlexGrid opened the menu, passing its row and column counts to shared helpers. The
' flow chart is saved, copied or printed through metafiles and PrnFlow. Node text colour and item
' locks are changed while the metafile is taken, then set back. Chart-sizer images are sized from
' Module1.c1tbWidth and c1tbHeight, and the save dialog's filter index picks the image format.
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports System.Drawing.Drawing2D
Imports System.Math

Namespace PMT
Partial Public Class rcpsp
    Inherits System.Windows.Forms.Form

    Public Sub RessourcenBelastung()
        Dim l As Integer
        For l = 1 To NumVor

        Next

    End Sub

    Private Sub DruckenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        ' The grid comes from the menu's SourceControl, so the cast fails at run time if the menu
        ' was opened over something other than a C1FlexGrid.
        Call DrucktabelleperFlexGrid(CType(Me.TabellenContextMenuStrip.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), LTypenddiagramvorgangsknotennetzplan)
    End Sub

    Private Sub ExcelDateiSpeichernToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Call exporttabelleperFlexGrid(CType(Me.TabellenContextMenuStrip.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), LTypenddiagramvorgangsknotennetzplan)
    End Sub

    Private Sub TeXFormatInsClipboardToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Dim i, k As Integer
        ' The counts are picked by control name. For any other name, i and k keep their default of
        ' 0 when the helper is called.
        If Me.TabellenContextMenuStrip.SourceControl.Name = "TabelleNetzplan" Then
            i = Me.TabelleNetzplan.Rows.Count
            k = Me.TabelleNetzplan.Cols.Count
        ElseIf Me.TabellenContextMenuStrip.SourceControl.Name = "TabelleVorgangsliste" Then
            i = Me.TabelleVorgangsliste.Rows.Count
            k = Me.TabelleVorgangsliste.Cols.Count
        ElseIf Me.TabellenContextMenuStrip.SourceControl.Name = "TabelleRessourcen" Then
            i = Me.TabelleRessourcen.Rows.Count
            k = Me.TabelleRessourcen.Cols.Count
        End If
        Call TabelleTeXformatInsClipboard(CType(Me.TabellenContextMenuStrip.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), i, k)
    End Sub

    ''' <summary>
    ''' This follows the same name lookup as the TeX handler but hands the counts to the plain
    ''' clipboard helper.
    ''' </summary>
    Private Sub KopierenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Dim i, k As Integer
        If Me.TabellenContextMenuStrip.SourceControl.Name = "TabelleNetzplan" Then
            i = Me.TabelleNetzplan.Rows.Count
            k = Me.TabelleNetzplan.Cols.Count
        ElseIf Me.TabellenContextMenuStrip.SourceControl.Name = "TabelleVorgangsliste" Then
            i = Me.TabelleVorgangsliste.Rows.Count
            k = Me.TabelleVorgangsliste.Cols.Count
        ElseIf Me.TabellenContextMenuStrip.SourceControl.Name = "TabelleRessourcen" Then
            i = Me.TabelleRessourcen.Rows.Count
            k = Me.TabelleRessourcen.Cols.Count
        End If
        Call TabelleInsClipboard(CType(Me.TabellenContextMenuStrip.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), i, k)
    End Sub
    Public Sub afChartSpeichern()

        afsaveImageAs()
    End Sub
    Public Sub afChartClipboard()
        Dim metaFile1 As System.Drawing.Imaging.Metafile

        Dim i As Lassalle.Flow.Item
        ' Before the metafile is made, node text is set to black and every item is unlocked.
        For Each i In Me.AddFlowChart.Items
            If TypeOf i Is Lassalle.Flow.Node Then
                DirectCast(i, Lassalle.Flow.Node).Layout.TextColor = Color.Black
            End If
            i.Locked = False
        Next
        metaFile1 = getmetaFile(Me.AddFlowChart, True, True, False)
        ' Passing True keeps the metafile on the clipboard after the application exits.
        Clipboard.SetDataObject(metaFile1, True)

        ' revert back the text color and lock
        For Each i In Me.AddFlowChart.Items
            If TypeOf i Is Lassalle.Flow.Node Then
                DirectCast(i, Lassalle.Flow.Node).Layout.TextColor = Color.White
            End If
            i.Locked = True

        Next

    End Sub

    ''' <summary>
    ''' The size is read from Module1.c1tbWidth and c1tbHeight. If reading them throws, Size.Empty
    ''' is returned instead.
    ''' </summary>
    Public Function getSize() As System.Drawing.Size
        Dim newSize As System.Drawing.Size = Size.Empty
        Try
            newSize.Width = Module1.c1tbWidth
            newSize.Height = Module1.c1tbHeight
        Catch ex As Exception
            newSize = Size.Empty
        End Try
        Return newSize
    End Function
    ''' <summary>
    ''' True selects WMF and False selects PNG.
    ''' </summary>
    Public Function getFormat(ByVal Flag As Boolean) As System.Drawing.Imaging.ImageFormat

        If Flag = True Then
            getFormat = Imaging.ImageFormat.Wmf
        Else
            getFormat = Imaging.ImageFormat.Png
        End If
    End Function

    ''' <summary>
    ''' SaveFileDialog.FilterIndex is one-based, so 1 gives GIF, 2 JPEG, 4 PNG and 5 TIFF. Indexes 0
    ''' and 3, and anything above 5, give BMP.
    ''' </summary>
    Private Function getImageFormatFromDlg(ByVal index As Int32) As System.Drawing.Imaging.ImageFormat
        If index = 0 Then
            Return Imaging.ImageFormat.Bmp
        ElseIf index = 1 Then
            Return Imaging.ImageFormat.Gif
        ElseIf index = 2 Then
            Return Imaging.ImageFormat.Jpeg
        ElseIf index = 3 Then
            Return Imaging.ImageFormat.Bmp
        ElseIf index = 4 Then
            Return Imaging.ImageFormat.Png
        ElseIf index = 5 Then
            Return Imaging.ImageFormat.Tiff
        Else
            Return Imaging.ImageFormat.Bmp
        End If
    End Function

    Public Sub afChartDrucken()
        Dim printD As New Lassalle.PrnFlow.PrnFlow

        ' BestFit scales the chart to PrintSize, which comes from getSize. A preview is shown
        ' first, and then the chart is printed.
        printD.BestFit = True
        printD.PrintSize = Me.getSize()
        printD.PrintDocument()
        printD.Preview(Me.AddFlowChart)
        printD.Print(Me.AddFlowChart)

    End Sub

    Public Sub afsaveImageAs()
        Dim m As System.Drawing.Imaging.Metafile
        Dim dlg As New SaveFileDialog()
        dlg.Title = "Grafik speichern"
        dlg.Filter = LRMSingleClipboardGefundenMeldung
        dlg.DefaultExt = LErweiterungsgrafikdatei
        dlg.OverwritePrompt = True
        dlg.AddExtension = True
        dlg.CheckFileExists = False
        dlg.RestoreDirectory = True
        If (dlg.ShowDialog(Me) = DialogResult.OK) Then
            ' The chart is saved only if it is visible; otherwise the dialog's OK result does
            ' nothing. The metafile is disposed right after it is written.
            If Me.AddFlowChart.Visible Then
                m = getmetaFile(Me.AddFlowChart, False, True, True)
                Dim bildFormat As System.Drawing.Imaging.ImageFormat = getImageFormatFromDlg(dlg.FilterIndex)
                Call m.Save(dlg.FileName, bildFormat)
                m.Dispose()
            End If
        End If
    End Sub

    Private Sub AddflowSpeichernImWMFFormatToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Call afChartSpeichern()
    End Sub

    Private Sub AddflowKopierenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Call afChartClipboard()
    End Sub

    Private Sub AddflowDruckenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Call afChartDrucken()
    End Sub

    Private Sub GanttChartSpeichernToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Call POMGanttSpeichern()

    End Sub

    Private Sub GanttChartkopierenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Call POMGanttKopieren()
    End Sub

    Public Sub POMGanttKopieren()
        Dim skaliFaktor As Double
        ' Tab 3 is the CommandChartSizer and tab 4 is the A1ChartSizer. Any other tab copies
        ' nothing.
        If Me.DiagrammTabControl.SelectedIndex = 3 Then
            ' The height check avoids dividing by zero. For example, c1tbHeight 800 and a sizer
            ' height of 400 give a zoom of 2.0 for the copy. Afterwards ZoomFactor is set to 0.5,
            ' the reciprocal.
            If Me.CommandChartSizer.Height > 0 Then
                skaliFaktor = Module1.c1tbHeight / CDbl(Me.CommandChartSizer.Height)
                Me.CommandChartSizer.ZoomFactor = skaliFaktor
                Call c1chartcopy(Me.CommandChartSizer, c1tbWidth, c1tbHeight)
                Me.CommandChartSizer.ZoomFactor = 1 / skaliFaktor
            End If
        ElseIf Me.DiagrammTabControl.SelectedIndex = 4 Then
            ' The A1ChartSizer is copied at the target size without any zoom change.
            Call c1chartcopy(Me.A1ChartSizer, c1tbWidth, c1tbHeight)
        End If

    End Sub

    Public Sub POMGanttSpeichern()

        Call POMsaveImageAs()
    End Sub

    Public Sub POMsaveImageAs()
        Dim dlg As New SaveFileDialog()
        dlg.Title = "Grafik speichern"
        dlg.Filter = LRMSingleClipboardGefundenMeldung
        dlg.DefaultExt = LErweiterungsgrafikdatei
        dlg.OverwritePrompt = True
        dlg.AddExtension = True
        dlg.CheckFileExists = False
        dlg.RestoreDirectory = True

        If (dlg.ShowDialog(Me) = DialogResult.OK) Then
            ' The two sizers are checked separately. If both are visible, the second call writes
            ' to the same file name after the first.
            If Me.CommandChartSizer.Visible Then
                Dim bildFormat As System.Drawing.Imaging.ImageFormat = getImageFormatFromDlg(dlg.FilterIndex)
                ' ImgXdimension and ImgYdimension are shared fields, refreshed from the Module1
                ' values before each c1tochart call.
                ImgXdimension = c1tbWidth
                ImgYdimension = c1tbHeight
                Call c1tochart(Me.CommandChartSizer, dlg.FileName, ImgXdimension, ImgYdimension, bildFormat)
            End If
            If Me.A1ChartSizer.Visible Then
                Dim bildFormat As System.Drawing.Imaging.ImageFormat = getImageFormatFromDlg(dlg.FilterIndex)
                ImgXdimension = c1tbWidth
                ImgYdimension = c1tbHeight
                Call c1tochart(Me.A1ChartSizer, dlg.FileName, ImgXdimension, ImgYdimension, bildFormat)
            End If
        End If
    End Sub
End Class
End Namespace
