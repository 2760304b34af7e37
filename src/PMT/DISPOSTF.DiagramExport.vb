' Exports the AddFlow1 diagram to the clipboard, a printer or an image file, and handles grid
' label edits, chart zoom keys and the lot-size menu on the form. The three menu handlers simply
' route to the export routines. A grid label edit stores the new text, calls bild3, then refills
' the grid cells from the link table.
Imports Lassalle.PrnFlow
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class DISPOSTF
    Inherits Form

#Region "Chart speichern und drucken"

    Public Sub afChartClipboard()
        Dim objItem As Lassalle.Flow.Item
        Dim objMetaFile As System.Drawing.Imaging.Metafile

        ' Every item is selected just before export and deselected after, so the chart ends with
        ' nothing selected, even items that were selected beforehand.
        For Each objItem In AddFlow1.Items
            objItem.Selected = True
        Next

        objMetaFile = AddFlow1.ExportMetafile(True, True, False)

        PutMetafileOnClipboard(Me.Handle, objMetaFile)

        For Each objItem In AddFlow1.Items
            objItem.Selected = False
        Next

    End Sub

    Public Sub afChartDrucken()
        Dim objPrnFlow As PrnFlow

        objPrnFlow = New PrnFlow

        objPrnFlow.FitToPage = True

        objPrnFlow.PageSetup()

        objPrnFlow.Print(AddFlow1)

        AddFlow1.Invalidate()
    End Sub

    Public Sub afsaveImageAs()
        Dim objSaveFileDialog As SaveFileDialog
        Dim objMetaFile As System.Drawing.Imaging.Metafile
        Dim objFormat As System.Drawing.Imaging.ImageFormat

        objSaveFileDialog = New SaveFileDialog

        objSaveFileDialog.Filter = ""
        objSaveFileDialog.DefaultExt = ""
        objSaveFileDialog.FileName = ""
        objSaveFileDialog.OverwritePrompt = True
        objSaveFileDialog.CheckPathExists = True
        objSaveFileDialog.RestoreDirectory = False
        objSaveFileDialog.ValidateNames = True
        ' Nothing is saved on cancel or while AddFlow1 is hidden.
        If objSaveFileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If AddFlow1.Visible Then
                objMetaFile = AddFlow1.ExportMetafile(False, True, True)
                ' FilterIndex is 1-based; GetImageFormat turns the chosen filter into the format
                ' the metafile is saved in.
                objFormat = GetImageFormat(objSaveFileDialog.FilterIndex)
                objMetaFile.Save(objSaveFileDialog.FileName, objFormat)
                objMetaFile.Dispose()
            End If
        End If
    End Sub

    Private Sub OnSaveDiagramImageClick(sender As Object, e As EventArgs) Handles AddFlowSaveMenuItem.Click
        Call afChartSpeichern()
    End Sub

    Private Sub OnCopyDiagramImageClick(sender As Object, e As EventArgs) Handles AddFlowCopyMenuItem.Click
        Call afChartClipboard()
    End Sub

    Private Sub OnPrintDiagramImageClick(sender As Object, e As EventArgs) Handles AddFlowPrintMenuItem.Click
        Call afChartDrucken()
    End Sub

#End Region

#Region "Events"

    Private Sub OnGlsysGridValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles GlsysGrid.ValidateEdit
        Dim intRow As Integer
        Dim intCol As Integer

        ' Only column 0 edits on rows up to SeriesCount are handled here; other cells keep their
        ' edit with no further effect.
        If e.Col = 0 And e.Row <= SeriesCount Then

            Geometry.UiDefaults.LabelTexts(e.Row) = CStr(CallByName(CallByName(sender, "", CallType.Get), "", CallType.Get))

            bild3(0, 0)

            ' Each series row gets columns 1 to Durations(row) filled with the label its link
            ' entry points at, e.g. if IncomingLinkTable(2,3) is 5, cell (2,3) shows
            ' LabelTexts(5).
            For intRow = 1 To SeriesCount
                For intCol = 1 To Geometry.UiDefaults.Durations(intRow)
                    glsysGrid(intRow, intCol) = Geometry.UiDefaults.LabelTexts(Geometry.UiDefaults.IncomingLinkTable(intRow, intCol))
                Next
            Next

        End If
    End Sub

    Private Sub OnChartKeyDown(sender As Object, e As KeyEventArgs) Handles AddFlow1.KeyDown
        Dim rcFormRect As RectangleF
        Select Case e.KeyData

            Case Keys.N   'Alles
                ' The rectangle starts at the origin and spans the full Extent, so the whole
                ' diagram is fitted into view.
                rcFormRect = New RectangleF(New PointF(0.0F, 0.0F), AddFlow1.Extent)
                AddFlow1.ZoomRectangle(rcFormRect)

            Case Keys.A   'vergroessern
                With AddFlow1
                    ' A multiplies and B divides by 1.1, so A then B returns to the same zoom,
                    ' e.g. 1.0 to 1.1 and back to 1.0, up to Single rounding.
                    .Zoom = CSng(.Zoom * 1.1)
                    .Refresh()
                End With

            Case Keys.B   'verkleinern
                With AddFlow1
                    .Zoom = CSng(.Zoom / 1.1)
                    .Refresh()
                End With

            Case Keys.L

        End Select

    End Sub

    Private Sub OnFixedLotSizeClick(sender As Object, e As EventArgs) Handles FesteLosgroesseMenuItem.Click
        Dim objItem As ToolStripMenuItem
        ' Everything is unchecked first so that mnuItemSplitter ends checked even if it sits in
        ' this dropdown.
        For Each objItem In mnuItem.DropDownItems
            objItem.Checked = False
        Next

        _dispatchState = -1
        _currentPeriod = 4
        mnuItemSplitter.Checked = True
    End Sub

#End Region

End Class
End Namespace
