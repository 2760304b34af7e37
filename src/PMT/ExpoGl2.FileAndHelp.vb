' Handles the form's Exit and Open menu items and its help requests. When the user confirms a file
' in the open dialog, any earlier file handle is closed. The path is stored in shared UiDefaults
' and the form caption, grid and selection state are reset, and then only the file's first line is
' read. A numeric first line fills the bin-zero and Yt boxes and unlocks the parameter inputs,
' while anything else shows a format message. Both charts are cleared after every confirmed open.
Imports System.IO
Imports C1.Chart.FlexChart.Printing
Imports C1.Win.Chart
Namespace PMT
Partial Public Class ExpoGl2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Path of the most recently opened data file, also copied into UiDefaults.
    ''' </summary>
    Private sLoadedFile As String
    Private bFirstCall As Boolean

    Private Sub OnExitClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitMenuItem.Click
        Me.Close()
    End Sub

#Region "Datei laden"

    Private Sub LoadDataFile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenMenuItem.Click
        Dim fdlg As OpenFileDialog

        fdlg = OpenFileDialog1
        fdlg.DefaultExt = ""
        fdlg.CheckFileExists = True
        fdlg.Filter = ""
        fdlg.Title = Localization.SharedState.FileFilter
        fdlg.FileName = ""

        If fdlg.ShowDialog(Me) = DialogResult.OK Then
            ' Closes a handle left from an earlier load; the exception is swallowed because no
            ' handle may be open yet.
            Try
                FileClose(_binCount)
            Catch ex As Exception
            End Try

            sLoadedFile = fdlg.FileName
            Geometry.UiDefaults.NullValue = sLoadedFile
            Me.Text = Geometry.UiDefaults.EmptyValue & "" & Geometry.UiDefaults.NullValue
            Geometry.UiDefaults.SelectedFileName = fdlg.FileName
            ExportInProgress = True
            ' Clears the row selection and cuts the grid back to one row so rows from a previous
            ' file do not remain.
            SelectedRowIndex = -1
            Grid2.Rows.Count = 1
            ' Reserves a fresh file number for this load so the next open closes the right handle.
            _binCount = FreeFile()

            _dataReader = New StreamReader(Trim$(sLoadedFile))
            bFirstCall = False
            _currentLine = _dataReader.ReadLine()

            ' A read or conversion exception produces the same message as a non-numeric first
            ' line.
            Try
                If IsNumeric(_currentLine) Then
                    If Geometry.UiDefaults.DefaultValue = "" Then
                        _currentLine = Replace(_currentLine, "", "")
                    End If
                    If Geometry.UiDefaults.DefaultValue = "" Then
                        _currentLine = Replace(_currentLine, "", "")
                    End If
                    BinZeroTextBox.Text = _currentLine
                    Grid1.Rows.Count = 1
                    FileClose(_binCount)
                    YtTextBox.Text = _currentLine
                    ' Once a valid value is loaded, Yt becomes read-only while the bin and alpha
                    ' inputs are enabled for editing.
                    YtTextBox.ReadOnly = True
                    Button1.Text = "" & Localization.SharedState.ButtonCaption
                    SelectedRowIndex = -1
                    BinZeroTextBox.Enabled = True
                    BinOneTextBox.Enabled = True
                    AlphaTextBox.Enabled = True
                    _dataReader.Close()
                Else
                    ' CStr(0) puts a fixed 0 where the line number goes in the message.
                    MsgBox(Localization.SharedState.MessageTitle & "" & Localization.SharedState.FormatErrorText & "" & CStr(0) & "" & Localization.SharedState.LineText & "" & _currentLine & "" & Localization.SharedState.ValueHintText, MsgBoxStyle.Information, Me.Text)
                End If
            Catch ex As Exception
                MsgBox(Localization.SharedState.MessageTitle & "" & Localization.SharedState.FormatErrorText & "" & CStr(0) & "" & Localization.SharedState.LineText & "" & _currentLine & "" & Localization.SharedState.ValueHintText, MsgBoxStyle.Information, Me.Text)
            Finally
                ' Closes the reader on every path, including after a message box.
                _dataReader.Close()
            End Try

            ' Both charts lose their series whether or not the first line was valid.
            FlexChart1.Series.Clear()
            FlexChart2.Series.Clear()
        End If

    End Sub

#End Region

#Region "Hilfe"
    ' ************************************************
    ' Sub      : HilfeAufrufen
    ' Parameter: -
    ' Aufgabe  : Hilfedokument aufrufen
    ' ************************************************
    Public Sub HilfeAufrufen()
        Dim sHilfeFile As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(23210)

        ' ruft die Hilfe auf
        Help.ShowHelp(Me, sHilfeFile)
    End Sub

    Private Sub OnHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' ------------------------------------------------------------------------------------------
        ' erst auf internes Handling abfragen!
        ' ------------------------------------------------------------------------------------------
        If Not Helpers.FlexGridHelpers.IsReady Then
            ' While the helpers report not ready, help opens at a fixed topic in the content file;
            ' otherwise it opens the same file as HilfeAufrufen.
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, CStr(5021))
        Else
            Dim sHilfeFile As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(23210)
            Help.ShowHelp(Me, sHilfeFile)
        End If
    End Sub

#End Region

End Class
End Namespace
