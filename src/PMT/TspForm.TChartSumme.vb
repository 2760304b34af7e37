' Exports, prints and saves the ChartSumme AddFlow diagram: it copies it to the clipboard as a
' metafile, prints it through PrnFlow scaled to the page, and writes it to a file chosen in a
' SaveFileDialog. Copying and saving go through ChartSumme.ExportMetafile. Both save handlers stop
' early if the dialog is cancelled or the chart is hidden. Small helpers map a flag or a dialog
' filter index to an ImageFormat, and getSize reads grid dimensions from Geometry.UiDefaults.
Imports System.Drawing.Imaging
Imports Lassalle.Flow

Namespace PMT
    Partial Public Class TspForm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Every item is made selectable and selected before the export and reset afterwards, so
        ''' all items end unselectable and unselected whatever their state was before.
        ''' </summary>
        Public Sub afChartClipboard()
            For Each p As Item In CType(ChartSumme, AddFlow).Items
                p.Selectable = True
                p.Selected = True
            Next
            Dim mf As Metafile = ChartSumme.ExportMetafile(True, True, False)
            CopyMetafileToClipboard(Handle, mf)

            For Each p As Item In CType(ChartSumme, AddFlow).Items
                p.Selected = False
                p.Selectable = False
            Next
        End Sub

        ''' <summary>
        ''' Width is the level count and height the slot count; any exception while reading them
        ''' yields Size.Empty.
        ''' </summary>
        Public Function getSize() As Size
            Dim result As Size = Size.Empty
            Try
                result.Width = Geometry.UiDefaults.LevelCount
                result.Height = Geometry.UiDefaults.SlotCount
            Catch ex As Exception
                result = Size.Empty
            End Try
            Return result
        End Function

        ''' <summary>
        ''' True selects Bmp and False selects Wmf.
        ''' </summary>
        Public Function getFormat(ByVal Flag As Boolean) As ImageFormat
            If Flag Then
                getFormat = ImageFormat.Bmp
            Else
                getFormat = ImageFormat.Wmf
            End If
        End Function

        ''' <summary>
        ''' Uses the dialog's 1-based FilterIndex; any index outside 1 to 4 falls back to Png.
        ''' </summary>
        Private Function ImageFormatFromFilterIndex(ByVal filterIndex As Integer) As ImageFormat
            Select Case filterIndex
                Case 1
                    Return ImageFormat.Png
                Case 2
                    Return ImageFormat.Gif
                Case 3
                    Return ImageFormat.Jpeg
                Case 4
                    Return ImageFormat.Bmp
                Case Else
                    Return ImageFormat.Png
            End Select
        End Function

        ''' <summary>
        ''' PageSetup shows the page dialog before printing, and Invalidate repaints the chart
        ''' afterwards.
        ''' </summary>
        Public Sub afChartDrucken()
            Dim flowPrinter As New Lassalle.PrnFlow.PrnFlow
            flowPrinter.FitToPage = True
            flowPrinter.PageSetup()
            flowPrinter.Print(ChartSumme)
            ChartSumme.Invalidate()
        End Sub

        Public Sub afsaveImageAs()
            Dim dialog As SaveFileDialog
            dialog = New SaveFileDialog()
            dialog.Filter = "PNG-Dateien (*.png)|*.png"
            dialog.DefaultExt = "png"
            dialog.FileName = ""
            dialog.OverwritePrompt = True
            dialog.CheckPathExists = True
            dialog.RestoreDirectory = False
            dialog.ValidateNames = True
            If dialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            If Not ChartSumme.Visible Then Exit Sub
            Using x As Metafile = ChartSumme.ExportMetafile(False, True, True)
                ' The filter lists only PNG, so FilterIndex is 1 and this maps to Png.
                Dim y As ImageFormat = ImageFormatFromFilterIndex(dialog.FilterIndex)
                x.Save(dialog.FileName, y)
            End Using
        End Sub

        Private Sub OnSaveImageClick(sender As Object, e As EventArgs) Handles AddFlowSvgMenuItem.Click
            Dim dialog As SaveFileDialog
            dialog = New SaveFileDialog()
            dialog.Filter = "JPEG-Dateien (*.jpg)|*.jpg"
            dialog.DefaultExt = "jpg"
            dialog.FileName = ""
            dialog.OverwritePrompt = True
            dialog.CheckPathExists = True
            dialog.RestoreDirectory = False
            dialog.ValidateNames = True
            If dialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            If ChartSumme.Visible Then
                ChartSumme.ExportMetafile(False, True, True).Dispose()
                ' The file is written and then opened with its associated program.
                SaveReportToFile(dialog.FileName)
                Process.Start(dialog.FileName)
            End If
        End Sub

    End Class
End Namespace
