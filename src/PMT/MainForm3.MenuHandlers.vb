' Menu handlers for the form's main window: clearing results, exiting, saving and opening XML
' data, toggling two option flags, showing help, and exporting or importing GAMS data. Save and
' open share the form's file dialogs, prefilled with _exportPath when it is set. Opening a file,
' GAMS export and the end of every open attempt all route through OnClearIntermediateResultsClick,
' so the result grid and chart start empty. Importing GAMS results fills _columnIndices, copies it
' into glsys and then redraws through RunChartReport.
Imports System.IO

Namespace PMT
    Partial Public Class MainForm3
        Inherits Form

        ''' <summary>
        ''' Sets the result grid's row count to zero and removes every chart series. Other handlers
        ''' call it directly with Nothing arguments.
        ''' </summary>
        Private Sub OnClearIntermediateResultsClick(sender As Object, e As EventArgs) Handles ZwischenergebnisseLöschenToolStripMenuItem.Click
            Me.List1.Rows.Count = 0
            Me.FlexChart1.Series.Clear()
        End Sub

        Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
            Me.Close()
        End Sub

        ''' <summary>
        ''' Cancelling the dialog exits without writing anything. Only OnOpenClick stores the chosen
        ''' path back into _exportPath.
        ''' </summary>
        Private Sub SaveDataFile(sender As Object, e As EventArgs) Handles SpeichernToolStripMenuItem.Click
            Dim Dlg As SaveFileDialog
            Dim s As String

            Dlg = Me.SaveFileDialog1

            Dlg.DefaultExt = "xml"
            Dlg.Filter = "XML-Dateien (*.xml)|*.xml"
            Dlg.Title = Localization.SharedState.XmlFilter

            If _exportPath <> "" Then
                Dlg.FileName = _exportPath
            Else
                Dlg.FileName = ""
            End If

            If Dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

            s = Dlg.FileName

            SaveXMLFile(s)

        End Sub

        ''' <summary>
        ''' Reuses OpenFileDialog1 and overwrites its extension, filter and title each time, because
        ''' GAMSErgebnisEinlesen changes the same dialog.
        ''' </summary>
        Private Sub OnOpenClick(sender As Object, e As EventArgs) Handles ÖffnenToolStripMenuItem.Click

            Dim Dlg As OpenFileDialog
            Dim s As String

            Dlg = Me.OpenFileDialog1
            Dlg.DefaultExt = "xml"
            Dlg.Filter = "XML-Dateien (*.xml)|*.xml"
            Dlg.Title = Localization.SharedState.FileFilter

            If _exportPath <> "" Then
                Dlg.FileName = _exportPath
            Else
                Dlg.FileName = ""
            End If

            If Dlg.ShowDialog(Me) = DialogResult.OK Then
                s = Dlg.FileName
                _exportPath = s
                OpenXMLFile(s)
            End If

            ' Runs whether or not a file was chosen, so cancelling the dialog still resets the
            ' selection to -1 and clears the results.
            _selectedIndex = -1
            OnClearIntermediateResultsClick(Nothing, Nothing)

        End Sub

        ''' <summary>
        ''' Flips the menu check and keeps _isDirty equal to the new checked state: unchecked
        ''' becomes checked with _isDirty True.
        ''' </summary>
        Private Sub OnDrawJumperTimesClick(sender As Object, e As EventArgs) Handles SpringereinsatzzeitenZeichnenToolStripMenuItem.Click
            If Me.SpringereinsatzzeitenZeichnenToolStripMenuItem.Checked Then
                _isDirty = False
                Me.SpringereinsatzzeitenZeichnenToolStripMenuItem.Checked = False
            Else
                _isDirty = True
                Me.SpringereinsatzzeitenZeichnenToolStripMenuItem.Checked = True
            End If
        End Sub

        ''' <summary>
        ''' Any exception from selecting the label is caught and ignored, so showing the form never
        ''' fails on it.
        ''' </summary>
        Private Sub OnFormShown(sender As Object, e As EventArgs) Handles Me.Shown
            Try
                Me.lblAnzahlWerkstuecke.Select()
            Catch ex As Exception
            End Try
        End Sub

        Private Sub ShowHelp(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.Topic, "IMAGES_Administration/OptionIMAGESAdministration.htm")
        End Sub

        ''' <summary>
        ''' Same toggle pattern as the jumper-times item, mirrored into _hasPendingChanges.
        ''' </summary>
        Private Sub OnVamHeuristicClick(sender As Object, e As EventArgs) Handles VAMHeuristikToolStripMenuItem.Click
            If Me.VAMHeuristikToolStripMenuItem.Checked Then
                _hasPendingChanges = False
                Me.VAMHeuristikToolStripMenuItem.Checked = False
            Else
                _hasPendingChanges = True
                Me.VAMHeuristikToolStripMenuItem.Checked = True
            End If
        End Sub

        ''' <summary>
        ''' Clears old results before writing the GAMS file.
        ''' </summary>
        Private Sub OnGamsExportClick(sender As Object, e As EventArgs) Handles GAMSDateiErzeugenToolStripMenuItem.Click
            OnClearIntermediateResultsClick(Nothing, Nothing)
            WriteGamsFile("")
        End Sub

        Private Sub ImportGamsResults(sender As Object, e As EventArgs) Handles GAMSResultEinlesenToolStripMenuItem2.Click

            GAMSErgebnisEinlesen()

        End Sub

        ''' <summary>
        ''' Reads the whole chosen file, splits it into lines, and scans forward line by line. Each
        ''' line is split into fields; where the fourth field is 1, the third field is stored in
        ''' _columnIndices at the index given by the second field.
        ''' </summary>
        Public Sub GAMSErgebnisEinlesen()
            Dim lineIndex As Integer
            Dim directoryName As String
            Dim baseName As String
            Dim Dlg As OpenFileDialog
            Dim content As String
            Dim lines As String()
            Dim position As Integer
            Dim assignedValue As Integer
            Dim parts As String()
            Dim lastPosition As Integer
            Dim objectiveValue As Object

            Dlg = Me.OpenFileDialog1
            Dlg.DefaultExt = ""
            Dlg.Filter = ""
            Dlg.Title = ""
            Dlg.FileName = ""
            Dlg.FileName = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & ""

            If Dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

            If Len(Dlg.FileName) = 0 Then Exit Sub

            baseName = Path.GetFileNameWithoutExtension(Dlg.FileName)
            directoryName = Path.GetDirectoryName(Dlg.FileName)
            String.Concat(directoryName, "", baseName)

            Using reader As New StreamReader(Dlg.FileName)
                content = reader.ReadToEnd()
            End Using

            ' The 201-slot array is replaced by Split's result, so it sets no size limit.
            lines = New String(200) {}
            lines = Split(content, "", -1, CompareMethod.Binary)

            Do While Not lines(lineIndex).Contains("")
                lineIndex += 1
                parts = New String(10) {}
                parts = Split(lines(lineIndex), "", -1, CompareMethod.Binary)

                If parts(0).Contains("") Then
                    position = CInt(Replace(parts(1), "", ""))
                    assignedValue = CInt(Replace(parts(2), "", ""))

                    ' Rows whose fourth field is not 1 leave the existing _columnIndices entry
                    ' unchanged.
                    If CInt(parts(3)) = 1 Then
                        _columnIndices(position) = assignedValue
                    End If
                End If
            Loop

            lineIndex += 1
            parts = New String(10) {}
            objectiveValue = CSng(Split(lines(lineIndex), "", -1, CompareMethod.Binary)(1))

            ' Copies positions 1 through _rowCount into glsys column _columnCount2 + 1. With
            ' _rowCount 0, nothing is copied.
            lastPosition = _rowCount
            For position = 1 To lastPosition
                Me.glsys(_columnCount2 + 1, position) = _columnIndices(position).ToString()
            Next

            RunChartReport(Nothing, Nothing)
        End Sub
    End Class
End Namespace
