' Handles cell edits in two grids and the commands of the form's context menus. A demand-grid edit
' is parsed to Single and stored either in CellValues or, for the row just after the data rows, in
' _resultValues. A cost-grid edit is read from the sender through late-bound property gets and
' stored in one of four column arrays. Grid menu commands use the menu's SourceControl to find the
' grid that was right-clicked and hand it to export, print or copy helpers. Gantt menu commands
' copy the chart, save it, or write it to a fixed folder or to a file the user picks.
Imports C1.Win.C1FlexGrid


Namespace PMT
Partial Public Class GanttChartForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only columns 1 to _columnCount are validated. Rows 1 to _rowCount go to CellValues and row
    ''' _rowCount+1 goes to _resultValues by column. For example, with _rowCount 5, an edit in row
    ''' 6, column 2 is stored in _resultValues(2).
    ''' </summary>
    Private Sub HandleGridValidateEdit(ByVal a As Object, ByVal b As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles _demandGrid.ValidateEdit
        Dim i As Integer
        Dim c As Integer

        i = b.Row
        c = b.Col

        ' Edits past these bounds leave the editor text as it is and do not cancel the edit.
        If i > _rowCount + 1 Then Exit Sub
        If c > _columnCount Then Exit Sub

        If c > 0 And c <= _columnCount Then
            ' Clears the error left by an earlier bad entry before the new text is checked.
            GetErrorProviderControl(Me).SetError(GetSystemGrid(Me), "")

            Try
                ' CSng throws on text that is not a number, including an empty editor, which sends
                ' control to the Catch.
                Dim d As Single = CSng(GetSystemGrid(Me).Editor.Text)

                If i = _rowCount + 1 Then
                    ' A negative number is not cancelled, but it is not stored either, so the
                    ' array keeps its old value.
                    If d >= 0 Then
                        _resultValues(c) = d
                    End If
                Else
                    If d >= 0 Then
                        CellValues(i, c) = d
                    End If
                End If
            Catch ex As Exception
                ' Fehler in der Eingabe. Die Eingabe wird zurückgesetzt!
                GetErrorProviderControl(Me).SetError(GetSystemGrid(Me), Localization.SharedState.OkOnly2)
                GetSystemGrid(Me).Editor.Text = ""
                ' Cancelling stops the bad text from being committed to the cell.
                b.Cancel = True
            End Try
        Else
            ' Column 0 and below are blanked without cancelling the edit.
            GetSystemGrid(Me).Editor.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Columns 1 to 4 map to four separate arrays and other columns are ignored. The row is bounded
    ''' only from above by _rowCount.
    ''' </summary>
    Private Sub OnCostGridValidateEdit(ByVal a As Object, ByVal b As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles _costGrid.ValidateEdit
        Dim i As Integer
        Dim c As Integer

        i = b.Row
        c = b.Col

        If i > _rowCount Then Exit Sub

        Select Case c
            Case 1
                ' The value is fetched by two chained late-bound property gets whose names come
                ' from ResolveLookupValue. Nothing catches a failed CSng here.
                Column1Values(i) = CSng(CallByName(CallByName(a, ResolveLookupValue(6780), CallType.Get), ResolveLookupValue(2510), CallType.Get))
            Case 2
                Column2Values(i) = CSng(CallByName(CallByName(a, ResolveLookupValue(6780), CallType.Get), ResolveLookupValue(2510), CallType.Get))
            Case 3
                Column3Values(i) = CSng(CallByName(CallByName(a, ResolveLookupValue(6780), CallType.Get), ResolveLookupValue(2510), CallType.Get))
            Case 4
                Column4Values(i) = CSng(CallByName(CallByName(a, ResolveLookupValue(6780), CallType.Get), ResolveLookupValue(2510), CallType.Get))
        End Select

    End Sub

    Private Sub OnExcelSaveClick(ByVal a As Object, ByVal b As System.EventArgs) Handles _excelSaveMenuItem.Click
        ' SourceControl is the grid the menu was opened on, so one menu serves several grids.
        ForwardValueToHelper(CType(GetContextMenuStripOne(Me).SourceControl, C1FlexGrid), ResolveLookupValue(2540))
    End Sub

    Private Sub OnPrintClick(ByVal a As Object, ByVal b As System.EventArgs) Handles _druckenMenuItem.Click
        ForwardSecondaryToHelper(CType(GetContextMenuStripOne(Me).SourceControl, C1FlexGrid), ResolveLookupValue(2540))
    End Sub

    Private Sub OnCopyClick(ByVal a As Object, ByVal b As System.EventArgs) Handles _copyMenuItem.Click
        Dim ZeilenAnz As Integer
        Dim SpaltenAnz As Integer

        ' The grid is recognised by its Name. If it matches neither name, both counts stay 0 when
        ' they are passed on.
        If GetContextMenuStripOne(Me).SourceControl.Name = ResolveLookupValue(1318) Then
            ZeilenAnz = GetSystemGrid(Me).Rows.Count
            SpaltenAnz = GetSystemGrid(Me).Cols.Count
        ElseIf GetContextMenuStripOne(Me).SourceControl.Name = ResolveLookupValue(4756) Then
            ZeilenAnz = GetResultGrid(Me).Rows.Count
            SpaltenAnz = GetResultGrid(Me).Cols.Count
        End If

        ForwardRangeToHelperA(CType(GetContextMenuStripOne(Me).SourceControl, C1FlexGrid), ZeilenAnz, SpaltenAnz)

    End Sub

    Private Sub OnTexCopyClick(ByVal a As Object, ByVal b As System.EventArgs) Handles _texClipboardMenuItem.Click
        Dim ZeilenAnz As Integer
        Dim SpaltenAnz As Integer

        If GetContextMenuStripOne(Me).SourceControl.Name = ResolveLookupValue(1318) Then
            ZeilenAnz = GetSystemGrid(Me).Rows.Count
            SpaltenAnz = GetSystemGrid(Me).Cols.Count
        ElseIf GetContextMenuStripOne(Me).SourceControl.Name = ResolveLookupValue(4756) Then
            ZeilenAnz = GetResultGrid(Me).Rows.Count
            SpaltenAnz = GetResultGrid(Me).Cols.Count
        End If

        ForwardRangeToHelperB(CType(GetContextMenuStripOne(Me).SourceControl, C1FlexGrid), ZeilenAnz, SpaltenAnz)

    End Sub

    Private Sub OnPrintImageClick(ByVal a As Object, ByVal b As System.EventArgs) Handles _ganttPrintMenuItem.Click
        _isDirty = True

        ' Points into the user's Personal (Documents) folder with a trailing backslash, so
        ' WriteReport receives a folder path.
        Dim Pfad As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Dateikonverter\"

        WriteReport(Pfad)
    End Sub

    Private Sub OnSaveImageClick(ByVal a As Object, ByVal b As System.EventArgs) Handles _ganttSaveMenuItem.Click
        POMGanttSpeichern()

    End Sub

    Private Sub OnCopyImageClick(ByVal a As Object, ByVal b As System.EventArgs) Handles _ganttCopyMenuItem.Click
        POMGanttKopieren()
    End Sub

    Public Sub POMGanttKopieren()
        CopyGanttToClipboard(GetGanttControl(Me))
    End Sub

    Private Sub OnExportImageClick(ByVal a As Object, ByVal b As EventArgs) Handles _ganttSaveSvgMenuItem.Click
        Dim sfd As SaveFileDialog = New SaveFileDialog()

        _isDirty = False

        ' Configure the file selection dialog based on the exported format
        sfd.Filter = ResolveLookupValue(21960)
        sfd.DefaultExt = ResolveLookupValue(22030)

        ' Compute a default file name from the chart name
        sfd.FileName = ResolveLookupValue(212836)

        ' Prompts before replacing a file, rejects folders that do not exist, and leaves the
        ' current directory at the chosen folder.
        sfd.OverwritePrompt = True
        sfd.CheckPathExists = True
        sfd.RestoreDirectory = False
        sfd.ValidateNames = True

        If sfd.ShowDialog(Me) = DialogResult.OK Then
            ' If the Gantt control is hidden, the dialog closes without writing anything.
            If GetGanttControl(Me).Visible Then
                GetImageFormat(sfd.FilterIndex)
                GetGanttControl(Me)
                WriteReport(CStr(sfd.FileName))
            End If
        End If
    End Sub

    Public Sub POMGanttSpeichern()
        POMsaveImageAs()
    End Sub

    ''' <summary>
    ''' Maps a save dialog's 1-based FilterIndex to an image format. For example, 3 gives Jpeg,
    ''' while 1 and any index outside 1 to 5 give Png.
    ''' </summary>
    Private Function GetImageFormat(ByVal a As Integer) As System.Drawing.Imaging.ImageFormat
        Dim b As Integer
        b = a
        Select Case b
            Case 1
                Return System.Drawing.Imaging.ImageFormat.Png
            Case 2
                Return System.Drawing.Imaging.ImageFormat.Gif
            Case 3
                Return System.Drawing.Imaging.ImageFormat.Jpeg
            Case 4
                Return System.Drawing.Imaging.ImageFormat.Bmp
            Case 5
                Return System.Drawing.Imaging.ImageFormat.Emf
            Case Else
                Return System.Drawing.Imaging.ImageFormat.Png
        End Select
    End Function
End Class
End Namespace
