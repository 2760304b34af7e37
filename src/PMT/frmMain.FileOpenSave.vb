' Saves, loads and resets the station and buffer data model held in Stations and Buffers, and
' guards form closing. SaveLayout writes each station and then each buffer as an XML fragment
' inside a Stations element of the file named by dlgSave. LoadLayout takes the text between the
' Stations tags and rebuilds the stations with ParseStations. It then recreates each buffer by
' finding its predecessor and successor stations by ID. LoadLayout, NewLayout and ConfirmClose
' share one prompt sequence: Cancel aborts, No discards the model without saving, and Yes saves
' and then asks a second time before discarding.
Imports C1.Win.C1FlexGrid
Imports System.IO
Imports System.Text.RegularExpressions

Namespace PMT
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Public data model containers

#Region "Menu Events"

    ''' <summary>
    ''' The target file is created or truncated (FileMode.Create), so a failure partway through
    ''' leaves a partly written file after the single error message.
    ''' </summary>
    Private Sub SaveLayout(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' With no file name chosen, nothing is written and OnSaveAsClick is called instead.
        If dlgSave.FileName <> "" Then
            ' Declared outside Try so Finally can close it; on success Close runs twice, which
            ' StreamWriter allows, and closing it also closes the FileStream beneath it.
            Dim fileWriter As StreamWriter = Nothing
            Try
                Dim infoWriter As New FileStream(dlgSave.FileName, FileMode.Create)
                fileWriter = New StreamWriter(infoWriter)

                'header
                fileWriter.WriteLine("<PMT>")
                ' LoadLayout's regex captures everything between this tag and the closing one, so
                ' both the station and the buffer fragments become its parse input.
                fileWriter.WriteLine("<Stations>")
                For Each _currentStation In Stations
                    fileWriter.WriteLine(_currentStation.serializeXML)
                Next

                For Each _currentBuffer In Buffers
                    fileWriter.WriteLine(_currentBuffer.serializeXML)
                Next
                fileWriter.WriteLine("</Stations>")

                fileWriter.Close()
            Catch ex As Exception
                MessageBox.Show("File error", "LOG error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, 0, False)
            Finally
                If fileWriter IsNot Nothing Then fileWriter.Close()
            End Try
        Else
            OnSaveAsClick(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Asks about unsaved changes, then replaces the whole model with the contents of the chosen
    ''' file and leaves all stations selected.
    ''' </summary>
    Private Sub LoadLayout(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'ask user for confirmation if changes have been made 
        Dim match As Match
        Dim result As DialogResult
        Dim code As String
        Dim xml As String
        Dim lists As List(Of Dictionary(Of BufferInfos, Integer))
        Dim i As Integer

        If Buffers.Count > 0 Or Stations.Count > 0 Then
            result = MessageBox.Show("P-MT data model is not empty. Do you want to save the changes?", "Save data model?", _
                MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3, 0, False)
        End If

        ' When the model is empty no prompt is shown and result keeps its default value, so
        ' neither branch fires and the open dialog appears at once.
        If result = DialogResult.Cancel Then Exit Sub

        If result = DialogResult.Yes Then
            ' SaveLayout may hand off to OnSaveAsClick when no file name is set; answering No to
            ' the second prompt keeps the current model.
            SaveLayout(Nothing, Nothing)
            If MessageBox.Show("P-MT data model is not empty. Do you want to close P-MT and lose track of the changes?", "Close window?", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, 0, False) = DialogResult.No Then Exit Sub
        End If

        'show file open dialog box	
        If dlgOpen.ShowDialog() = DialogResult.OK Then
            ' The model, selection and undo history are cleared before the file is read, so a read
            ' error or an invalid file leaves an empty model.
            _selectedStations.Clear()
            _selectedBuffers.Clear()
            Stations.Clear()
            Buffers.Clear()
            _undoStack.Clear()
            _redoStack.Clear()
            IdCounter = 1

            txtCommand.Text = "Loading data model..."
            ' Repaints so the status text is visible before the load, and the controls below are
            ' disabled because DoEvents in the loop would otherwise let the user edit a half-built
            ' model.
            Me.Refresh()

            panZone.Enabled = False
            ToolStrip1.Enabled = False
            ToolStrip2.Enabled = False
            MenuStrip1.Enabled = False

            _currentState = States.Initial

            'read file
            code = ""
            Dim fileReader As StreamReader = Nothing
            Try
                Dim infoReader As New FileStream(dlgOpen.FileName, FileMode.Open)
                fileReader = New StreamReader(infoReader)
                code = fileReader.ReadToEnd
                fileReader.Close()
            Catch ex As Exception
                MessageBox.Show("Cannot access the file for reading.", "Open file", MessageBoxButtons.OK, MessageBoxIcon.Error, _
                                MessageBoxDefaultButton.Button1, 0, False)
                ' Controls are re-enabled here because Exit Sub skips the re-enabling at the end
                ' of the method.
                panZone.Enabled = True
                ToolStrip1.Enabled = True
                ToolStrip2.Enabled = True
                MenuStrip1.Enabled = True
                Exit Sub
            Finally
                If fileReader IsNot Nothing Then fileReader.Close()
            End Try

            ' Singleline lets the dot match line breaks, and the greedy .* spans from the first
            ' opening tag to the last closing tag, in any letter case.
            match = New Regex("<Stations>(.*)</Stations>", RegexOptions.IgnoreCase Or RegexOptions.Singleline).Match(code)

            If match.Success Then
                xml = match.Groups(1).Value

                Stations = ParseStations(xml)
                Me.Refresh()

                i = 0
                lists = ParseBufferInfos(xml)
                ' Each dictionary describes one buffer, keyed by BufferInfos members.
                For Each bufDict As Dictionary(Of BufferInfos, Integer) In lists
                    i += 1
                    txtCommand.Text = "Parsing buffer ID " & i.ToString & " of " & lists.Count.ToString

                    ' With 250 buffers the window is repainted and messages are pumped at buffers
                    ' 100 and 200, keeping the form responsive during long loads.
                    If i Mod 100 = 0 Then
                        Me.Refresh()
                        Application.DoEvents()
                    End If

                    ' The buffer's own stored ID is passed to addSuccessor, so buffer IDs survive
                    ' a save and load.
                    Dim succs As Object = bufDict.Item(BufferInfos.ID)
                    Dim pred As Station = Nothing
                    Dim succ As Station = Nothing

                    'link Buffer element to Stations
                    For Each _currentStation In Stations
                        ' Every station is scanned for each buffer; if two stations share an ID,
                        ' the last one matched is used.
                        If _currentStation.ID = bufDict.Item(BufferInfos.PredecessorStationID) Then
                            pred = _currentStation
                        End If
                        If _currentStation.ID = bufDict.Item(BufferInfos.SuccessorStationID) Then
                            succ = _currentStation
                        End If
                    Next

                    ' A buffer with a missing station is skipped with one message each, and
                    ' loading continues with the next buffer.
                    If Not pred Is Nothing And Not succ Is Nothing Then
                        'create buffer
                        Buffers.Add(pred.addSuccessor(succ, CInt(succs)))

                        'fetch values
                        Buffers(Buffers.Count - 1).BufferSpaces = bufDict.Item(BufferInfos.BufferSpaces)
                        ' Relies on the buffer returned by addSuccessor having just been appended
                        ' as the last element of Buffers.
                        Buffers(Buffers.Count - 1).VerticalOffset = bufDict.Item(BufferInfos.VerticalOffset)
                    Else
                        'Input file not in a valid state.
                        MessageBox.Show("Input file not in a valid state.", "Open file", MessageBoxButtons.OK, MessageBoxIcon.Error, _
                                        MessageBoxDefaultButton.Button1, 0, False)
                    End If
                Next

                ' IdCounter ends as the highest ID among stations and buffers; stations 1 to 5
                ' with buffer 12 give 12.
                IdCounter = 0
                For Each _currentStation In Stations
                    If _currentStation.ID > IdCounter Then IdCounter = _currentStation.ID
                Next

                For Each _currentBuffer In Buffers
                    If _currentBuffer.ID > IdCounter Then IdCounter = _currentBuffer.ID
                Next

                ' Later saves overwrite the opened file without showing a dialog.
                dlgSave.FileName = dlgOpen.FileName
                SelectAllStations(Nothing, Nothing)
                ScrollToSelection(Nothing, Nothing)
                txtCommand.Text = "Data model loaded."
            Else
                ' The model stays cleared after this message.
                MessageBox.Show("The file does not contain a valid P-MT data model.", "Open file", MessageBoxButtons.OK, MessageBoxIcon.Error, _
                                MessageBoxDefaultButton.Button1, 0, False)
            End If
        End If

        ' Also reached when the open dialog is cancelled, after the data was already cleared.
        panZone.Enabled = True
        ToolStrip1.Enabled = True
        ToolStrip2.Enabled = True
        MenuStrip1.Enabled = True
    End Sub

    ''' <summary>
    ''' Uses the same save prompts as LoadLayout, then empties the model and undo history; blank
    ''' dialog file names make the next SaveLayout go through OnSaveAsClick.
    ''' </summary>
    Private Sub NewLayout(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'ask user for confirmation if changes have been made
        Dim result As DialogResult

        If Buffers.Count > 0 Or Stations.Count > 0 Then
            result = MessageBox.Show("P-MT data model is not empty. Do you want to save the changes?", "Save data model?", _
                MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3, 0, False)
        End If

        If result = DialogResult.Cancel Then Exit Sub

        If result = DialogResult.Yes Then
            SaveLayout(Nothing, Nothing)
            If MessageBox.Show("P-MT data model is not empty. Do you want to close P-MT and lose track of the changes?", "Close window?", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, 0, False) = DialogResult.No Then Exit Sub
        End If

        _selectedStations.Clear()
        _selectedBuffers.Clear()
        Stations.Clear()
        Buffers.Clear()

        _undoStack.Clear()
        _redoStack.Clear()

        'reset states
        IdCounter = 1
        dlgOpen.FileName = ""
        dlgSave.FileName = ""
        _currentState = States.Initial

        ' Repaints the drawing area so the removed stations and buffers disappear.
        panZone.Refresh()

    End Sub

    ''' <summary>
    ''' FormClosing handler: closing goes ahead without a prompt when the model is empty, and goes
    ''' ahead without saving when the first answer is No.
    ''' </summary>
    Private Sub ConfirmClose(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        'if valid changes have been made prompt the user
        Dim result As DialogResult

        ' Reset first so the close proceeds unless one of the prompts below sets Cancel.
        e.Cancel = False

        If Buffers.Count > 0 Or Stations.Count > 0 Then
            result = MessageBox.Show("P-MT data model is not empty. Do you want to save the changes?", "Save data model?", _
            MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3, 0, False)

            If result = DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            ElseIf result = DialogResult.Yes Then
                SaveLayout(Nothing, Nothing)
                If MessageBox.Show("P-MT data model is not empty. Do you want to close P-MT and lose track of the changes?", "Close window?", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, 0, False) = DialogResult.No Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub OnNoOpClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

#End Region

End Class
End Namespace
