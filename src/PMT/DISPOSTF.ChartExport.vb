' Handles the form's export commands: copying a grid, saving or copying the chart as an image, and
' exporting the flow diagram. Copy picks a row and column extent based on which grid opened the
' context menu, matched by comparing control names with strings from GetResourceByIndex, then
' passes it to ApplyRangeFlag. Chart images are rendered at the width and height in
' UiDefaults.LevelCount and UiDefaults.SlotCount, the same values getSize returns. Diagram export
' writes the chosen file through ExportDiagram and then opens it.
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart
Imports System.IO
Imports Geometry
Imports Localization

Namespace PMT
Partial Public Class DISPOSTF
    Inherits Form

    ''' <summary>
    ''' If no grid name matches, both totals stay 0, and ApplyRangeFlag is still called with the
    ''' source control cast to C1FlexGrid.
    ''' </summary>
    Private Sub OnCopyClick(a As Object, b As EventArgs) Handles CopyMenuItem.Click

        Dim rowTotal As Integer
        Dim colTotal As Integer

        If ContextMenuStrip1.SourceControl.Name = GetResourceByIndex(32502) Then

            rowTotal = List1Grid.Rows.Count
            ' The column extent comes from the form's RowCount rather than the grid's Cols, so a
            ' RowCount of 5 gives 6.
            colTotal = RowCount + 1

        ElseIf ContextMenuStrip1.SourceControl.Name = GetResourceByIndex(32454) Then

            rowTotal = List2Grid.Rows.Count
            colTotal = List2Grid.Cols.Count

        ElseIf ContextMenuStrip1.SourceControl.Name = GetResourceByIndex(4756) Then

            rowTotal = ErgebGrid.Rows.Count

            ' For the results grid, the column extent depends on the action button's caption; only
            ' a caption equal to the resource text followed by SharedState.CalculateText switches
            ' it to RowCount + 1.
            If ActionButton.Text = GetResourceByIndex(5418) & SharedState.CalculateText Then
                colTotal = RowCount + 1
            Else
                colTotal = ErgebGrid.Cols.Count
            End If

        ElseIf ContextMenuStrip1.SourceControl.Name = GetResourceByIndex(1318) Then

            rowTotal = GlsysGrid.Rows.Count
            colTotal = GlsysGrid.Cols.Count

        End If

        ApplyRangeFlag(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rowTotal, colTotal)

    End Sub

    Public Sub FlexchartSpeichern()

        Dim FileDlg As New SaveFileDialog
        FileDlg.Filter = GetResourceByIndex(2558)
        FileDlg.DefaultExt = GetResourceByIndex(2622)
        FileDlg.FileName = GetResourceByIndex(2632)
        FileDlg.OverwritePrompt = True
        FileDlg.CheckPathExists = True
        FileDlg.RestoreDirectory = False
        FileDlg.ValidateNames = True

        Try

            ' Nothing is written if the dialog is cancelled or the chart is hidden.
            If (FileDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK) AndAlso
                 Flexchart1.Visible Then

                ' Strips the leading dot, so "chart.png" gives "png", which is then parsed
                ' case-insensitively into the enum; an extension that is not an enum member
                ' throws, and the catch shows its message.
                Dim dE As Object = Path.GetExtension(FileDlg.FileName).TrimStart(New Char() {"."c})

                Dim Dateityp As ImageFormat
                Dateityp = [Enum].Parse(GetType(ImageFormat), CStr(dE), True)

                ' The Using block closes the file stream even when SaveImage throws.
                Using Stream As Stream = FileDlg.OpenFile()
                    Flexchart1.SaveImage(Stream, Dateityp, UiDefaults.LevelCount, UiDefaults.SlotCount)

                End Using
            End If

        Catch Ex As Exception

            MessageBox.Show(Me, Ex.Message)

        End Try

    End Sub
    Public Sub FlexchartClipboard()

        Try
            ' Renders the chart as PNG into memory and rewinds to position 0 so Image.FromStream
            ' reads from the start; any exception is discarded without a message.
            Dim adioStream As Object = New MemoryStream()
            Flexchart1.SaveImage(adioStream, ImageFormat.Png, UiDefaults.LevelCount, UiDefaults.SlotCount)
            CType(adioStream, MemoryStream).Position = 0
            Clipboard.SetImage(Image.FromStream(adioStream))

        Catch Ex As Exception

        End Try

    End Sub

    Public Sub FlexchartDrucken()

    End Sub

    Private Sub OnSaveImageClick(a As Object, b As EventArgs) Handles BildSaveMenuItem.Click

        FlexchartSpeichern()
    End Sub


    Private Sub OnCopyImageClick(a As Object, b As EventArgs) Handles BildCopyMenuItem.Click

        FlexchartClipboard()
    End Sub

    Private Sub OnPrintImageClick(a As Object, b As EventArgs) Handles BildPrintMenuItem.Click

        FlexchartDrucken()

    End Sub

    ''' <summary>
    ''' Falls back to Size.Empty if reading the defaults fails.
    ''' </summary>
    Public Function getSize() As Size

        getSize = Size.Empty

        Try

            With getSize

                .Width = UiDefaults.LevelCount
                .Height = UiDefaults.SlotCount

            End With

        Catch ex As Exception

            getSize = Size.Empty

        End Try

    End Function

    ''' <summary>
    ''' Maps a one-based filter index to a format: 1 to 5 give Wmf, Gif, Jpeg, Png and Bmp, and any
    ''' other value, such as 0 or 6, gives Png.
    ''' </summary>
    Private Function GetImageFormat(imgFormatSizer As Integer) As System.Drawing.Imaging.ImageFormat

        Dim imgFormat As System.Drawing.Imaging.ImageFormat
        Dim iVal As Integer = imgFormatSizer

        Select Case iVal
            Case 1
                imgFormat = System.Drawing.Imaging.ImageFormat.Wmf
            Case 2
                imgFormat = System.Drawing.Imaging.ImageFormat.Gif
            Case 3
                imgFormat = System.Drawing.Imaging.ImageFormat.Jpeg
            Case 4
                imgFormat = System.Drawing.Imaging.ImageFormat.Png
            Case 5
                imgFormat = System.Drawing.Imaging.ImageFormat.Bmp
            Case Else
                imgFormat = System.Drawing.Imaging.ImageFormat.Png
        End Select

        Return imgFormat

    End Function

    Public Sub afChartSpeichern()

        afsaveImageAs()

    End Sub

    ''' <summary>
    ''' Acts only after OK with a visible diagram; the exported metafile is disposed at once, and
    ''' Process.Start opens the written file with the program associated with its type.
    ''' </summary>
    Private Sub OnSvgExportClick(a As Object, b As EventArgs) Handles AddFlowSvgMenuItem.Click

        Dim SaveFileDlg As New SaveFileDialog
        SaveFileDlg.Filter = GetResourceByIndex(35726)
        SaveFileDlg.DefaultExt = GetResourceByIndex(22030)
        SaveFileDlg.FileName = GetResourceByIndex(43718)
        SaveFileDlg.OverwritePrompt = True
        SaveFileDlg.CheckPathExists = True
        SaveFileDlg.RestoreDirectory = False
        SaveFileDlg.ValidateNames = True

        If (SaveFileDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK) AndAlso
                        AddFlow1.Visible Then

            AddFlow1.ExportMetafile(False, True, True).Dispose()

            GetImageFormat(SaveFileDlg.FilterIndex)

            ExportDiagram(SaveFileDlg.FileName)

            Process.Start(SaveFileDlg.FileName)

        End If

    End Sub
End Class

End Namespace
