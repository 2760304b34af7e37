' Exports and prints the chart held by the form's flow control. Printing creates a print object,
' turns on fit-to-page, shows page setup, then prints the control and repaints it. Saving asks for
' a file name, renders the visible flow control to an image and writes it in the format matching
' the chosen filter entry. getSize and getRect read chart dimensions from the UI defaults, and
' getRect falls back to the flow control's own size if that read throws.
Namespace PMT
Partial Public Class NIPPA
    Inherits System.Windows.Forms.Form

    Public Sub ChartDrucken()
        Dim osb As New Lassalle.PrnFlow.PrnFlow
        ' Fit-to-page is set before page setup and printing, so the printout scales the chart onto
        ' the page.
        SetPrintFitToPage(osb, True)
        ConvertSizeToSizeF(getSize())
        ShowPageSetup(osb)
        GetAddFlowControl(Me)
        PrintFlow(osb, GetAddFlowControl(Me))
        ' Invalidate makes the control repaint once printing is done.
        GetAddFlowControl(Me).Invalidate()
    End Sub

    ''' <summary>
    ''' Width comes from LevelCount and height from SlotCount; any exception returns Size.Empty, a 0
    ''' by 0 size.
    ''' </summary>
    Public Function getSize() As System.Drawing.Size
        Dim diese As New Size
        Try
            diese.Width = Geometry.UiDefaults.LevelCount
            diese.Height = Geometry.UiDefaults.SlotCount
            Return diese
        Catch ex As Exception
            Return Size.Empty
        End Try

    End Function

    Public Function getRect() As System.Drawing.Rectangle
        Dim diese As New System.Drawing.Rectangle
        Try
            diese.X = Geometry.UiDefaults.ColumnCount
            diese.Y = Geometry.UiDefaults.BatchSize
            diese.Width = Geometry.UiDefaults.LevelCount
            diese.Height = Geometry.UiDefaults.SlotCount
            Return diese
        Catch ex As Exception
            ' On failure the rectangle starts at 0,0 and copies the flow control's current width
            ' and height.
            diese.X = 0
            diese.Y = 0
            If GetAddFlowControl(Me).Visible Then
                diese.Width = GetAddFlowControl(Me).Width
                diese.Height = GetAddFlowControl(Me).Height
            Else
                diese.Width = GetAddFlowControl(Me).Width
                diese.Height = GetAddFlowControl(Me).Height
            End If
            Return diese
        End Try
    End Function

    ''' <summary>
    ''' True gives Bmp; False gives Wmf.
    ''' </summary>
    Public Function getFormat(Flag As Boolean) As System.Drawing.Imaging.ImageFormat
        If Flag = True Then
            Return System.Drawing.Imaging.ImageFormat.Bmp
        Else
            Return System.Drawing.Imaging.ImageFormat.Wmf
        End If
    End Function

    ''' <summary>
    ''' Maps a 1-based filter position to a format, so 1 gives Jpeg and 4 gives Png.
    ''' </summary>
    Private Function ResolveImageFormat(a As Integer) As System.Drawing.Imaging.ImageFormat
        Dim x As Integer
        x = a
        Select Case x
            Case 1
                Return System.Drawing.Imaging.ImageFormat.Jpeg
            Case 2
                Return System.Drawing.Imaging.ImageFormat.Bmp
            Case 3
                Return System.Drawing.Imaging.ImageFormat.Gif
            Case 4
                Return System.Drawing.Imaging.ImageFormat.Png
            Case 5
                Return System.Drawing.Imaging.ImageFormat.Tiff
            Case Else
                Return System.Drawing.Imaging.ImageFormat.Png
        End Select

    End Function

    Public Sub saveImageAs()
        Dim dlg As New SaveFileDialog
        dlg.Filter = "JPeg Image|*.jpg|Bitmap Image|*.bmp|Gif Image|*.gif|Png Image|*.png|Tiff Image|*.tiff|Wmf Image|*.wmf|Icon Image|*.ico"
        dlg.DefaultExt = "Jpg"
        dlg.FileName = "pmtChart"
        dlg.OverwritePrompt = True
        dlg.CheckPathExists = True
        dlg.RestoreDirectory = False
        dlg.ValidateNames = True
        ' Nothing is written unless the user confirms the dialog and the flow control is visible.
        If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            If GetAddFlowControl(Me).Visible Then
                Dim bmps = ExportFlowMetafile(GetAddFlowControl(Me), False, True, True)
                ' FilterIndex is 1-based and follows the filter's order; 6 and 7 (Wmf, Icon) and
                ' any other index fall back to Png.
                Dim s = ResolveImageFormat(dlg.FilterIndex)
                SaveImageToFile(bmps, dlg.FileName, s)
                ' The exported image is disposed after saving to release its drawing resources.
                bmps.Dispose()
            End If
        End If

    End Sub

    ''' <summary>
    ''' In this event-handler form, the exported image is disposed at once and SaveDiagram writes
    ''' the file. Process.Start then opens the saved file with the program associated with its
    ''' extension.
    ''' </summary>
    Private Sub saveImageAs(ByVal sender As Object, ByVal e As EventArgs)
        Dim dlg As SaveFileDialog
        dlg = New SaveFileDialog()
        dlg.Filter = "JPeg Image|*.jpg|Bitmap Image|*.bmp|Gif Image|*.gif|Png Image|*.png|Tiff Image|*.tiff|Wmf Image|*.wmf|Icon Image|*.ico"
        dlg.DefaultExt = "Jpg"
        dlg.FileName = GetResourceByIndex(43718)
        dlg.OverwritePrompt = True
        dlg.CheckPathExists = True
        dlg.RestoreDirectory = False
        dlg.ValidateNames = True
        If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            If GetAddFlowControl(Me).Visible Then
                ExportFlowMetafile(GetAddFlowControl(Me), False, True, True).Dispose()
                ResolveImageFormat(dlg.FilterIndex)
                SaveDiagram(dlg.FileName)
                Process.Start(dlg.FileName)
            End If
        End If

    End Sub

End Class
End Namespace
