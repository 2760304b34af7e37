' Gives the main form its export actions for result grids and the flow diagram: printing, Excel
' export, plain and TeX copying, clipboard metafile, image files and SVG. The grid context-menu
' handlers read ContextMenu1.SourceControl to find which grid was right-clicked and pass that grid
' to shared helpers. Diagram image saving runs from the menu handler through afChartSpeichern into
' afsaveImageAs, which uses GetImageFormatByIndex to turn the dialog's filter choice into an
' encoder. The diagram routines all act on the shared AddFlow control.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer
Imports System.Drawing.Imaging

Namespace PMT
Partial Public Class MainForm6
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Splits ResultPanel's client width evenly over its columns and centres both cell and
    ''' fixed-row text. CInt rounds each share, so 500 px over 3 columns gives 167 each (501 total).
    ''' With no columns the loop never runs, so there is no division by zero. SecondList's only
    ''' column then takes the full width.
    ''' </summary>
    Private Sub ResizeGridColumns(ByVal sender As Object, ByVal e As C1SizerEventArgs)
        Dim idx As Integer
        For idx = 0 To ResultPanel.Cols.Count - 1
            ResultPanel.Cols(idx).Width = CInt(ResultPanel.ClientSize.Width / ResultPanel.Cols.Count)
            ResultPanel.Cols(idx).TextAlign = TextAlignEnum.CenterCenter
            ResultPanel.Cols(idx).TextAlignFixed = TextAlignEnum.CenterCenter
        Next idx
        Call ResultPanel.EndUpdate()

        SecondList.Cols(0).Width = SecondList.ClientSize.Width
        Call bild3(0)

    End Sub

    Private Sub OnPrintClick(ByVal sender As Object, ByVal e As EventArgs)
        Call PrintGrid(CType(ContextMenu1.SourceControl, C1FlexGrid), LookupString(2540))

    End Sub

    Private Sub OnExcelSaveClick(ByVal sender As Object, ByVal e As EventArgs)
        Call SaveGridAsExcel(CType(ContextMenu1.SourceControl, C1FlexGrid), LookupString(2540))
    End Sub

    ''' <summary>
    ''' Sets row and column counts from whichever of the three grids matches the source control's
    ''' name. If the name matches none of them, both counts stay at the Integer default of 0 and
    ''' CopyGrid receives 0, 0.
    ''' </summary>
    Private Sub OnCopyClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim idx As Integer
        Dim idz As Integer
        If ContextMenu1.SourceControl.Name = LookupString(32454) Then
            idx = SecondList.Rows.Count
            idz = SecondList.Cols.Count
        ElseIf ContextMenu1.SourceControl.Name = LookupString(1318) Then
            idx = SystemPanel.Rows.Count
            idz = SystemPanel.Cols.Count
        ElseIf ContextMenu1.SourceControl.Name = LookupString(4756) Then
            idx = ResultPanel.Rows.Count
            idz = ResultPanel.Cols.Count
        End If
        Call CopyGrid(CType(ContextMenu1.SourceControl, C1FlexGrid), idx, idz)
    End Sub

    ''' <summary>
    ''' Same grid matching as OnCopyClick, but the counts go to CopyGridAsTex. An unmatched name
    ''' again leaves both counts at 0.
    ''' </summary>
    Private Sub OnTexCopyClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim idx As Integer = 0
        Dim idz As Integer
        If ContextMenu1.SourceControl.Name = LookupString(32454) Then
            idx = SecondList.Rows.Count
            idz = SecondList.Cols.Count
        ElseIf ContextMenu1.SourceControl.Name = LookupString(1318) Then
            idx = SystemPanel.Rows.Count
            idz = SystemPanel.Cols.Count
        ElseIf ContextMenu1.SourceControl.Name = LookupString(4756) Then
            idx = ResultPanel.Rows.Count
            idz = ResultPanel.Cols.Count
        End If
        Call CopyGridAsTex(CType(ContextMenu1.SourceControl, C1FlexGrid), idx, idz)
    End Sub


    Public Sub afChartSpeichern()
        Call afsaveImageAs()
    End Sub

    ''' <summary>
    ''' Every diagram item is made selectable and selected before the metafile export, then reset
    ''' afterwards. Items end unselected and unselectable whatever their state was before the call.
    ''' </summary>
    Public Sub afChartClipboard()
        Dim afmetaImage As System.Drawing.Imaging.Metafile

        For Each Item As Lassalle.Flow.Item In AddFlow.Items
            Item.Selectable = True
            Item.Selected = True
        Next

        afmetaImage = AddFlow.ExportMetafile(True, True, False)
        Call PutMetafileOnClipboard(Me.Handle, afmetaImage)

        For Each Item As Lassalle.Flow.Item In AddFlow.Items
            Item.Selected = False
            Item.Selectable = False
        Next
    End Sub

    ''' <summary>
    ''' Size is a structure, so Width and Height are set directly on the function's return value. If
    ''' reading either setting throws, the result is reset to Size.Empty (0 by 0). This also clears
    ''' a Width that was already written.
    ''' </summary>
    Public Function getSize() As System.Drawing.Size
        getSize = System.Drawing.Size.Empty
        Try
            getSize.Width = Geometry.UiDefaults.LevelCount
            getSize.Height = Geometry.UiDefaults.SlotCount
        Catch ex As Exception
            getSize = System.Drawing.Size.Empty
        End Try

    End Function

    ''' <summary>
    ''' True maps to Bmp and False to Wmf. No other format is returned.
    ''' </summary>
    Public Function getFormat(ByVal Flag As Boolean) As System.Drawing.Imaging.ImageFormat
        If Flag Then
            getFormat = System.Drawing.Imaging.ImageFormat.Bmp
        Else
            getFormat = System.Drawing.Imaging.ImageFormat.Wmf
        End If
    End Function

    ''' <summary>
    ''' FilterIndex is 1-based, so 1 to 5 map to Png, Gif, Jpeg, Bmp and Emf. The entries of the
    ''' save dialog's filter must appear in this order for the chosen type to match. Any other
    ''' index, such as 0 or 6, falls back to Png.
    ''' </summary>
    Private Function GetImageFormatByIndex(ByVal filterIndex As Integer) As System.Drawing.Imaging.ImageFormat
        Dim EPYFormat As System.Drawing.Imaging.ImageFormat
        Dim idx As Integer = filterIndex

        Select Case idx
            Case 1
                EPYFormat = System.Drawing.Imaging.ImageFormat.Png
            Case 2
                EPYFormat = System.Drawing.Imaging.ImageFormat.Gif
            Case 3
                EPYFormat = System.Drawing.Imaging.ImageFormat.Jpeg
            Case 4
                EPYFormat = System.Drawing.Imaging.ImageFormat.Bmp
            Case 5
                EPYFormat = System.Drawing.Imaging.ImageFormat.Emf
            Case Else
                EPYFormat = System.Drawing.Imaging.ImageFormat.Png
        End Select
        Return EPYFormat
    End Function

    ''' <summary>
    ''' FitToPage is set before PageSetup and Print, so the diagram is scaled onto the page. AddFlow
    ''' is invalidated afterwards so the control redraws.
    ''' </summary>
    Public Sub afChartDrucken()
        Dim TFlowprinter As Lassalle.PrnFlow.PrnFlow

        TFlowprinter = New Lassalle.PrnFlow.PrnFlow
        TFlowprinter.FitToPage = True
        Call TFlowprinter.PageSetup()
        Call TFlowprinter.Print(AddFlow)

        Call AddFlow.Invalidate()
    End Sub

    Public Sub afsaveImageAs()
        Dim ChartSave As System.Windows.Forms.SaveFileDialog
        Dim afSaveDialog As System.Windows.Forms.DialogResult
        Dim afFiletype As Integer

        ChartSave = New System.Windows.Forms.SaveFileDialog
        ChartSave.Filter = LookupString(24948)
        ChartSave.DefaultExt = LookupString(2622)
        ChartSave.FileName = LookupString(2632)
        ChartSave.OverwritePrompt = True
        ChartSave.CheckPathExists = True
        ChartSave.RestoreDirectory = False
        ChartSave.AddExtension = True

        afSaveDialog = ChartSave.ShowDialog(Me)
        ' A cancelled dialog ends the method before anything is exported.
        If afSaveDialog <> System.Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        ' If the diagram is hidden, the method returns without writing anything, even though the
        ' user has already picked a file.
        If Not AddFlow.Visible Then
            Exit Sub
        End If

        Dim MetafileImg As System.Drawing.Imaging.Metafile = AddFlow.ExportMetafile(False, True, True)
        Dim ImageFormate As System.Drawing.Imaging.ImageFormat

        ' The filter index is read after the dialog closes, so it reflects the file type the user
        ' selected.
        afFiletype = ChartSave.FilterIndex
        ImageFormate = GetImageFormatByIndex(afFiletype)

        Dim MetafileFilenam As String = ChartSave.FileName

        ' The metafile is written in the format the user chose, so vector output becomes raster
        ' except for EMF. GDI+ has no EMF encoder, so for EMF the diagram is drawn into a new
        ' metafile recorded to the file.
        Try
            If ImageFormate.Equals(System.Drawing.Imaging.ImageFormat.Emf) Then
                ' The form's Graphics supplies a reference device context for the recorded
                ' metafile. ReleaseHdc sits in Finally, so the handle is returned even if
                ' recording fails, before the Graphics is disposed.
                Using refGraphics As Graphics = Me.CreateGraphics()
                    Dim hdc As IntPtr = refGraphics.GetHdc()
                    Try
                        ' The recorded frame spans the exported metafile's width and height in
                        ' pixels, so the drawn copy fits the frame exactly.
                        Using fileMetafile As New System.Drawing.Imaging.Metafile(MetafileFilenam, hdc, New Rectangle(0, 0, MetafileImg.Width, MetafileImg.Height), System.Drawing.Imaging.MetafileFrameUnit.Pixel)
                            Using g As Graphics = Graphics.FromImage(fileMetafile)
                                g.DrawImage(MetafileImg, 0, 0, MetafileImg.Width, MetafileImg.Height)
                            End Using
                        End Using
                    Finally
                        refGraphics.ReleaseHdc(hdc)
                    End Try
                End Using
            Else
                Call MetafileImg.Save(MetafileFilenam, ImageFormate)
            End If
        Finally
            ' The exported metafile is disposed on both paths, including after a failed save.
            MetafileImg.Dispose()
        End Try

    End Sub

    Private Sub OnSaveChartImageClick(ByVal sender As Object, ByVal e As EventArgs)
        Call Me.afChartSpeichern()
    End Sub

    ''' <summary>
    ''' Same dialog setup and early exits as afsaveImageAs. The default file name joins a looked-up
    ''' prefix with the current file title.
    ''' </summary>
    Private Sub OnSaveNetworkSvgClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim FlowSave As System.Windows.Forms.SaveFileDialog
        Dim dialog As System.Windows.Forms.DialogResult

        FlowSave = New System.Windows.Forms.SaveFileDialog
        FlowSave.Filter = LookupString(35726)
        FlowSave.DefaultExt = LookupString(22030)
        FlowSave.FileName = LookupString(177022) & Localization.SharedState.CurrentFileTitle
        FlowSave.OverwritePrompt = True
        FlowSave.CheckPathExists = True
        FlowSave.RestoreDirectory = False
        FlowSave.AddExtension = True

        dialog = FlowSave.ShowDialog(Me)

        If dialog <> System.Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        If Not AddFlow.Visible Then
            Exit Sub
        End If

        ' The SVG is written to the chosen path, and that path is then passed to Process.Start.
        Call WriteSvgNetwork(FlowSave.FileName)
        Call Process.Start(FlowSave.FileName)
    End Sub
End Class

End Namespace
