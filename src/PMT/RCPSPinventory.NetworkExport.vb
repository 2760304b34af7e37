' Exports the form's flow diagram (addFlow1) and grid contents: it copies a grid selection from a
' context menu, puts the diagram on the clipboard as a metafile, prints it after a page setup and
' preview, saves it as an image file and writes a report. Every diagram path starts from
' addFlow1.ExportMetafile, except printing, which hands the control to PrnFlow. The clipboard copy
' briefly shows item headers and footers around the export. The save dialog's FilterIndex picks
' the image format.
Imports C1.Win.C1Sizer
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Drawing2D
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports System.Drawing.Imaging

Namespace PMT
Partial Public Class RCPSPinventory
    Inherits Form


    ''' <summary>
    ''' The row and column counts come from whichever grid matches the context menu's source control
    ''' name. The source control is then cast to C1FlexGrid for the copy. If no branch matches, both
    ''' counts stay 0.
    ''' </summary>
    Private Sub OnTexCopyClick(sender As Object, e As EventArgs)
        Dim rowCount As Integer
        Dim colCount As Integer
        If ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = List2Grid.Rows.Count
            colCount = List2Grid.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = SystemGrid.Rows.Count
            colCount = SystemGrid.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = ResultGrid.Rows.Count
            colCount = ResultGrid.Cols.Count
        End If

        CopyGridSelection(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)
    End Sub
    Public Sub afChartSpeichern()

        afsaveImageAs()


    End Sub
    ''' <summary>
    ''' Headers and footers are turned on for every item so the exported metafile includes them. The
    ''' second loop turns them off again, so they end up hidden whatever their state was before.
    ''' </summary>
    Public Sub afChartClipboard()

        Dim meta As Metafile
        For Each i As Item In addFlow1.Items
            i.ShowHeader = True
            i.ShowFooter = True
        Next

        meta = addFlow1.ExportMetafile(True, True, False)

        PutMetafileOnClipboard(Me.Handle, meta)

        For Each i As Item In addFlow1.Items
            i.ShowFooter = False
            i.ShowHeader = False
        Next

    End Sub

    ''' <summary>
    ''' Width is LevelCount and height is SlotCount. If reading either one throws, Size.Empty (0 by
    ''' 0) is returned rather than a half-filled size.
    ''' </summary>
    Public Function getSize() As Size
        Dim size1 As Size = Size.Empty
        Try
            size1.Width = Geometry.UiDefaults.LevelCount
            size1.Height = Geometry.UiDefaults.SlotCount
        Catch ex As Exception
            size1 = Size.Empty
        End Try

        Return size1
    End Function
    ''' <summary>
    ''' True gives bitmap and False gives enhanced metafile.
    ''' </summary>
    Public Function getFormat(ByVal Flag As Boolean) As System.Drawing.Imaging.ImageFormat

        Dim format1 As System.Drawing.Imaging.ImageFormat
        If Flag Then
            format1 = ImageFormat.Bmp
        Else
            format1 = ImageFormat.Emf
        End If


        Return format1
    End Function
    ''' <summary>
    ''' Maps a 1-based filter index to a format: 1 PNG, 2 GIF, 3 JPEG, 4 BMP, 5 EMF. Any other
    ''' value, such as 0 or 6, falls back to PNG, so 3 gives JPEG.
    ''' </summary>
    Private Function GetImageFormat(ByVal docx As Integer) As ImageFormat
        Dim tmp As ImageFormat
        Select Case docx
            Case 1
                tmp = ImageFormat.Png

            Case 2
                tmp = ImageFormat.Gif

            Case 3
                tmp = ImageFormat.Jpeg

            Case 4
                tmp = ImageFormat.Bmp

            Case 5
                tmp = ImageFormat.Emf

            Case Else
                tmp = ImageFormat.Png
        End Select

        Return tmp
    End Function
    ''' <summary>
    ''' Page setup runs before the preview and print so both use the chosen settings, and FitToPage
    ''' scales the diagram to the page. Invalidate repaints the control afterwards.
    ''' </summary>
    Public Sub afChartDrucken()
        Dim myflow As PrnFlow
        myflow = New PrnFlow
        myflow.FitToPage = True

        Dim pageSize As SizeF = getSize()

        myflow.PageSetup()
        myflow.Preview(addFlow1)
        myflow.Print(addFlow1)

        addFlow1.Invalidate()
    End Sub
    ''' <summary>
    ''' Nothing is written if the dialog is cancelled or the diagram control is hidden. Otherwise
    ''' the exported metafile is saved under the chosen name and format, then disposed.
    ''' </summary>
    Public Sub afsaveImageAs()
        Dim saveDialog As SaveFileDialog
        saveDialog = New SaveFileDialog
        With saveDialog
            .Filter = "png (*.bmp)|*.png|jpg (*.jpg)|*.jpg|emf (*.emf)|*.emf|Windows Metafile (*.wmf)|*.wmf|tiff (*.tiff)|*.tiff|bmp (*.bmp)|*.bmp"
            .DefaultExt = ""
            .FileName = ""
            .OverwritePrompt = True
            .CheckPathExists = True
            .RestoreDirectory = False
            .ValidateNames = True
            If .ShowDialog(Me) = DialogResult.OK Then
                If addFlow1.Visible Then
                    Dim metrewid As Metafile = addFlow1.ExportMetafile(False, True, True)
                    ' FilterIndex counts this filter's entries from 1: png, jpg, emf, wmf, tiff, bmp.
                    Dim df As ImageFormat = New ImageFormat() {ImageFormat.Png, ImageFormat.Jpeg, ImageFormat.Emf, ImageFormat.Wmf, ImageFormat.Tiff, ImageFormat.Bmp}(.FilterIndex - 1)
                    metrewid.Save(.FileName, df)
                    metrewid.Dispose()
                End If
            End If
        End With
    End Sub
    Private Sub OnSaveChartClick(sender As Object, e As EventArgs)
        afChartSpeichern()
    End Sub

    ''' <summary>
    ''' The suggested file name is the current project name. After ExportFlowReport writes to the
    ''' chosen path, Process.Start opens that file with its associated program.
    ''' </summary>
    Private Sub OnExportChartClick(sender As Object, e As EventArgs)
        Dim exportDialog As SaveFileDialog
        exportDialog = New SaveFileDialog
        With exportDialog
            .Filter = "XML (*.xlm)|*.xlm|SVG (*.svg)|*.svg"
            .DefaultExt = ""
            .FileName = "" & Localization.SharedState.ProjectName
            .OverwritePrompt = True
            .CheckPathExists = True
            .RestoreDirectory = False
            .ValidateNames = True
            If .ShowDialog(Me) = DialogResult.OK Then
                If addFlow1.Visible Then
                    Dim metrewid As Metafile = addFlow1.ExportMetafile(False, True, True)
                    metrewid.Dispose()
                    Dim df As ImageFormat = GetImageFormat(.FilterIndex)
                    ExportFlowReport(CStr(.FileName))
                    Process.Start(.FileName)
                End If
            End If
        End With

    End Sub


End Class
End Namespace
