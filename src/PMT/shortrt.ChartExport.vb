' Exports the form's grids and flow chart through its context menu and public chart commands. The
' grid handlers hand the grid that opened the context menu, plus row and column counts, to helper
' routines. The chart is put on the clipboard as a metafile, sent to a printer, or saved through a
' file dialog. Image formats come from the dialog's filter index, and the layout queries fall back
' to fixed values when the geometry defaults fail.
Imports System.Drawing.Imaging
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class shortrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The grid that opened ContextMenuStrip1 is cast to C1FlexGrid, so the menu must be shown from
    ''' a C1FlexGrid or the cast throws.
    ''' </summary>
    Private Sub OnExcelSaveClick(sender As System.Object, e As System.EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ApplyHelperTarget(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    Private Sub OnTexCopyClick(sender As System.Object, e As System.EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim RowsNum As Integer
        Dim ColsNum As Integer

        If ContextMenuStrip1.SourceControl.Name = "" Then
            RowsNum = glsys.Rows.Count
            ColsNum = glsys.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            RowsNum = List1.Rows.Count
            ColsNum = List1.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            RowsNum = List2.Rows.Count
            ColsNum = List2.Cols.Count
        End If

        ' RowsNum and ColsNum stay 0 when no branch above matches, so the helper then receives
        ' zero counts.
        ApplyHelperRange(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), RowsNum, ColsNum)
    End Sub

    Private Sub OnCopyClick(sender As System.Object, e As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim RowsNum As Integer
        Dim ColsNum As Integer

        If ContextMenuStrip1.SourceControl.Name = "" Then
            RowsNum = glsys.Rows.Count
            ColsNum = glsys.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            RowsNum = List1.Rows.Count
            ColsNum = List1.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            RowsNum = List2.Rows.Count
            ColsNum = List2.Cols.Count
        End If

        ' This works the same way as the TeX handler, but the counts go to ApplyHelperIndex
        ' instead of ApplyHelperRange.
        ApplyHelperIndex(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), RowsNum, ColsNum)
    End Sub

    Public Sub ChartSpeichern()
        Me.saveImageAs()
    End Sub

    ''' <summary>
    ''' Every item is selected before the metafile export and deselected afterwards. The chart
    ''' therefore ends with nothing selected, whatever was selected before the call.
    ''' </summary>
    Public Sub ChartClipboard()
        For Each item As Lassalle.Flow.Item In AddFlow1.Items
            item.Selected = True
        Next
        Dim metafile As System.Drawing.Imaging.Metafile = CType(AddFlow1.ExportMetafile(True, True, False), System.Drawing.Imaging.Metafile)
        ' The form's window handle is passed along with the metafile for the clipboard transfer.
        PutMetafileOnClipboard(Me.Handle, metafile)
        For Each item As Lassalle.Flow.Item In AddFlow1.Items
            item.Selected = False
        Next
    End Sub

    ''' <summary>
    ''' The printer scales the chart to the page, shows page setup, then prints AddFlow1.
    ''' </summary>
    Public Sub ChartDrucken()
        Dim ThisFlowPrinter As New Lassalle.PrnFlow.PrnFlow()
        ThisFlowPrinter.AdjustToPageSize = True

        Dim pageSize As SizeF = Me.getSize()
        ThisFlowPrinter.PageSetup()
        ThisFlowPrinter.Print(AddFlow1)
        ' The chart is repainted after printing.
        AddFlow1.Invalidate()
    End Sub

    ''' <summary>
    ''' Size is a structure, so its fields can be set directly. If reading the defaults throws, the
    ''' result is Size.Empty (0 by 0).
    ''' </summary>
    Public Function getSize() As System.Drawing.Size

        Dim size As Size = Size.Empty

        Try
            size.Width = Geometry.UiDefaults.LevelCount
            size.Height = Geometry.UiDefaults.SlotCount
        Catch
            size = System.Drawing.Size.Empty

        End Try
        Return size
    End Function

    Public Function getRect() As System.Drawing.Rectangle
        Dim rect As Rectangle = Rectangle.Empty
        Try
            rect.X = Geometry.UiDefaults.ColumnCount
            rect.Y = Geometry.UiDefaults.BatchSize
            rect.Width = Geometry.UiDefaults.LevelCount
            rect.Height = Geometry.UiDefaults.SlotCount
        Catch
            rect.X = 0
            rect.Y = 0
            If AddFlow1.Visible Then
                rect.Width = AddFlow1.Width
                rect.Height = AddFlow1.Height
            Else
                rect.Width = AddFlow1.Width
                rect.Height = AddFlow1.Height
            End If
        End Try
        Return rect
    End Function

    ''' <summary>
    ''' True gives a bitmap format and False a Windows metafile format.
    ''' </summary>
    Public Function getFormat(ByVal Flag As Boolean) As System.Drawing.Imaging.ImageFormat
        If Flag Then
            Return System.Drawing.Imaging.ImageFormat.Bmp
        Else
            Return System.Drawing.Imaging.ImageFormat.Wmf
        End If
    End Function

    ''' <summary>
    ''' The index is the dialog's 1-based FilterIndex. Any index outside 1 to 5 falls back to Png.
    ''' </summary>
    Private Function ResolveImageFormat(ByVal index As Integer) As System.Drawing.Imaging.ImageFormat
        Select Case index
            Case 1
                Return System.Drawing.Imaging.ImageFormat.Png
            Case 2
                Return System.Drawing.Imaging.ImageFormat.Gif
            Case 3
                Return System.Drawing.Imaging.ImageFormat.Jpeg
            Case 4
                Return System.Drawing.Imaging.ImageFormat.Png
            Case 5
                Return System.Drawing.Imaging.ImageFormat.Bmp
            Case Else
                Return System.Drawing.Imaging.ImageFormat.Png
        End Select
    End Function

    Public Sub saveImageAs()
        Dim sfd As New SaveFileDialog()
        sfd.Filter = "JPG File (*.jpg)|*.jpg|GIF File (*.gif)|*.gif|PNG File(*.png)|*.png|All Files|*.*"
        sfd.DefaultExt = ""
        sfd.FileName = ""
        sfd.OverwritePrompt = True
        sfd.CheckPathExists = True
        sfd.RestoreDirectory = False
        sfd.ValidateNames = True
        If sfd.ShowDialog(Me) = DialogResult.OK Then
            ' Nothing is written while the chart is hidden, even after the user confirms a file
            ' name.
            If AddFlow1.Visible Then
                Dim img As System.Drawing.Image = AddFlow1.ExportMetafile(False, True, True)
                Dim format As System.Drawing.Imaging.ImageFormat = ResolveImageFormat(sfd.FilterIndex)
                ' The file name is used as chosen, so the extension need not match the format that
                ' is written.
                img.Save(sfd.FileName, format)
                ' The exported image is released once it has been written.
                img.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The exported image is disposed immediately, and the file itself is produced by
    ''' ExportFlowData.
    ''' </summary>
    Private Sub ExportChartAs(sender As Object, e As EventArgs) Handles AddFlowSVGToolstripmenuitem.Click
        Dim sfd = New SaveFileDialog()
        sfd.Filter = "JPG File (*.jpg)|*.jpg|GIF File (*.gif)|*.gif|PNG File(*.png)|*.png|All Files|*.*"
        sfd.DefaultExt = ""
        sfd.FileName = ""
        sfd.OverwritePrompt = True
        sfd.CheckPathExists = True
        sfd.RestoreDirectory = False
        sfd.ValidateNames = True
        If sfd.ShowDialog(Me) = DialogResult.OK Then
            If AddFlow1.Visible Then
                Dim img As System.Drawing.Image = AddFlow1.ExportMetafile(False, True, True)
                img.Dispose()
                Dim format As System.Drawing.Imaging.ImageFormat = ResolveImageFormat(sfd.FilterIndex)
                ExportFlowData(sfd.FileName)
                ' The saved file is then opened through the shell, using whatever program is
                ' associated with its extension.
                Process.Start(sfd.FileName)
            End If
        End If

    End Sub
End Class
End Namespace
