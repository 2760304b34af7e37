' Saves the diagram shown in AddFlow1 to a file the user picks in a save dialog. saveImageAs
' exports a metafile and writes it in the format matching the chosen filter, while the SVG menu
' handler hands the chosen path to ExportFlowReport and then starts the written file. Both do
' nothing if the dialog is cancelled or AddFlow1 is hidden.
Namespace PMT
Partial Public Class MainForm4
    Inherits Form

    Public Sub saveImageAs()
        Dim saveDialog As SaveFileDialog
        saveDialog = New SaveFileDialog
        saveDialog.Filter = "Bit map (*.bmp)|*.bmp|Compuserve GIF (*.gif)|*.gif|JPEG(*.jpg)|*.jpg|All Files (*.*)|*.*"
        saveDialog.DefaultExt = ""
        saveDialog.FileName = ""
        ' The user is asked before an existing file is replaced, and paths to missing folders are
        ' rejected.
        saveDialog.OverwritePrompt = True
        saveDialog.CheckPathExists = True
        saveDialog.RestoreDirectory = False
        saveDialog.ValidateNames = True
        If saveDialog.ShowDialog(Me) = DialogResult.OK Then
            If AddFlow1.Visible Then
                ' Using disposes the exported image once it is saved.
                Using flowImage = AddFlow1.ExportMetafile(False, True, True)
                ' FilterIndex is one-based, so picking JPEG passes 3 and All Files passes 4.
                Dim selectedImageFormat As Imaging.ImageFormat = GetImageFormat(saveDialog.FilterIndex)
                ' The image is saved in the selected format
                flowImage.Save(saveDialog.FileName, selectedImageFormat)
                End Using
            End If
        End If
    End Sub

    Private Sub OnSaveChartClick(sender As Object, e As EventArgs) Handles BildSpeichernImWMFFormatToolStripMenuItem.Click
        Call ChartSpeichern()
    End Sub

    Private Sub OnExportImageClick(sender As Object, e As EventArgs) Handles afSVGToolStripMenuItem1.Click
        Dim saveChartDialog As SaveFileDialog
        saveChartDialog = New SaveFileDialog
        saveChartDialog.Filter = "SVG (*.svg)|*.svg"
        saveChartDialog.DefaultExt = ""
        saveChartDialog.FileName = ""
        saveChartDialog.OverwritePrompt = True
        saveChartDialog.CheckPathExists = True
        saveChartDialog.RestoreDirectory = False
        saveChartDialog.ValidateNames = True
        If saveChartDialog.ShowDialog(Me) = DialogResult.OK Then
            If AddFlow1.Visible Then
                AddFlow1.ExportMetafile(False, True, True).Dispose()
                GetImageFormat(saveChartDialog.FilterIndex)
                ExportFlowReport(saveChartDialog.FileName)
                ' This runs only after ExportFlowReport returns, so the file it starts has already
                ' been written.
                Process.Start(saveChartDialog.FileName)
            End If
        End If
    End Sub
End Class
End Namespace
