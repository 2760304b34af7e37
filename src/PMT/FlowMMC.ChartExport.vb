' Exports FlexChart1 as an image file, a clipboard bitmap or a printout, and connects the three
' context-menu items to those routines. Saving and copying both render through SaveImage with the
' same two Geometry.UiDefaults values, so a change there affects both outputs. Printing reads its
' scale mode from flags in the same defaults. Save and copy errors are caught and shown in a
' message box rather than passed on. Dialog texts come from GetLocalizedText, which looks up
' numbered resource strings.
Imports C1.Chart.Printing
Imports C1.Win.Chart
Imports System.IO


Namespace PMT
Partial Public Class FlowMMC
    Inherits System.Windows.Forms.Form


#Region "Sub Flexcharts"

    Public Sub FlexchartSpeichern()
        Dim SaveFileDialog1 As SaveFileDialog

        SaveFileDialog1 = New SaveFileDialog
        With SaveFileDialog1
            .Filter = CStr(GetLocalizedText(2558))
            .DefaultExt = CStr(GetLocalizedText(2622))
            .FileName = CStr(GetLocalizedText(2632))
            .FilterIndex = 1
            .OverwritePrompt = True
            .CheckPathExists = True
            .RestoreDirectory = False
            .ValidateNames = True
        End With
        'Datei zum Speichern festlegen

        Try
            ' The dialog opens even when the chart is hidden, but then nothing is written after
            ' OK.
            If SaveFileDialog1.ShowDialog(Me) = DialogResult.OK AndAlso Me.FlexChart1.Visible Then
                ' The whole chosen path is split, so only the part after its last dot counts. For
                ' "C:\out\chart.png" that gives "png".
                Dim pr() = CStr(SaveFileDialog1.FileName).Split(CChar("."))
                Dim ext As String = CStr(pr(pr.Length - 1))

                Dim f As ImageFormat
                ' The text after the last dot of the file name must match an ImageFormat name,
                ' ignoring case. Otherwise Parse throws before OpenFile opens the file, and the
                ' catch shows the message.
                f = CType([Enum].Parse(GetType(ImageFormat), ext, True), ImageFormat)
                Using myStream As System.IO.Stream = SaveFileDialog1.OpenFile
                    Me.FlexChart1.SaveImage(myStream, f, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try

    End Sub
    Public Sub FlexchartClipboard()
        Try
            Dim imageStream As Object = New MemoryStream()
            Me.FlexChart1.SaveImage(CType(imageStream, Stream), ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
            ' SaveImage leaves the position at the end of the data, so FromStream would find
            ' nothing to read without this rewind.
            CType(imageStream, Stream).Position = 0
            Clipboard.SetImage(System.Drawing.Image.FromStream(CType(imageStream, Stream)))
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub
    Public Sub FlexchartDrucken()

        Dim cp As New C1.Chart.Printing.ChartPrinter(Me.FlexChart1, False)

        cp.PageSetup()
        cp.PrinterSetup()
        Dim ps As ChartPrinter.PrintScale

        ' The flags are checked in this order and the first one set wins. If none is set, ps keeps
        ' its default enum value.
        If Geometry.UiDefaults.ScaleToFitFlag Then
            ps = ChartPrinter.PrintScale.Fit
        ElseIf Geometry.UiDefaults.ScaleNoneFlag Then
            ps = ChartPrinter.PrintScale.None
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag Then
            ps = ChartPrinter.PrintScale.Zoom
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag Then
            ps = ChartPrinter.PrintScale.Stretch
        End If

        cp.PrintChart(ps)

    End Sub


#End Region

    Private Sub OnSaveImageClick(sender As Object, e As EventArgs) Handles BildSpeichernToolStripMenuItem.Click
        FlexchartSpeichern()
    End Sub

    Private Sub OnCopyImageClick(sender As Object, e As EventArgs) Handles BildKopierenToolStripMenuItem.Click
        FlexchartClipboard()
    End Sub

    Private Sub OnPrintImageClick(sender As Object, e As EventArgs) Handles BildDruckenToolStripMenuItem.Click
        FlexchartDrucken()
    End Sub

    Private Sub OnSplitterMoved(sender As Object, e As C1.Win.C1Sizer.C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
        ' The splitter passes no sender or arguments to AlignGridColumns, which relines the grid
        ' columns after the panes resize.
        AlignGridColumns(Nothing, Nothing)
    End Sub

    Private Sub OnHelpClick(sender As Object, e As EventArgs)
        HilfeAufrufen()
    End Sub

    ''' <summary>
    ''' Returns Object, so each caller converts the result with CStr.
    ''' </summary>
    Friend Shared Function GetLocalizedText(index As Integer) As Object
        Return Resources2.ResourceLookup.GetString(index)
    End Function

End Class
End Namespace
