' Loads a data file chosen by the user, closes the form or its data file, and opens help. On open,
' confirming the dialog clears both charts and the grids, stores the path in the shared UiDefaults
' and the window title, and reads only the file's first line. A numeric first line goes into
' B00ein and enables the parameter inputs; otherwise a message shows the rejected text.
Namespace PMT
Partial Class Holt
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' No Handles clause, so this runs only if attached with AddHandler.
    ''' </summary>
    Private Sub CloseForm(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    'Open File
    Private Sub OnOpenFileClick(sender As Object, e As EventArgs) Handles OeffnenToolStripMenuItem.Click
        Dim OFD As OpenFileDialog

        OFD = Me.OpenFileDialog1
        OFD.DefaultExt = ""
        OFD.CheckFileExists = True
        OFD.Filter = ""
        OFD.Title = Localization.SharedState.FileFilter
        OFD.FileName = ""
        ' Nothing is reset unless the user confirms with OK; cancelling keeps the current path and
        ' data.
        If OFD.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            _filePath = OFD.FileName
            FlexChart1.Series.Clear()
            FlexChart2.Series.Clear()
            Geometry.UiDefaults.NullValue = _filePath
            Me.Text = Geometry.UiDefaults.EmptyValue & "" & Geometry.UiDefaults.NullValue
            Geometry.UiDefaults.LastFileName = OFD.FileName
            _hasChanges = True
            ' A sample count of -1 marks that nothing has been processed for the new file yet.
            _sampleCount = -1
            List2.Rows.Count = 1
            ' The reader is opened, one line read, and closed at once; the rest of the file is not
            ' read here.
            _fileReader = New System.IO.StreamReader(_filePath)
            _isBusy = False
            _fileText = _fileReader.ReadLine()
            _fileReader.Close()
            If IsNumeric(_fileText) Then
                If Geometry.UiDefaults.DefaultValue = "" Then
                    _fileText = Replace(_fileText, "", "")
                End If
                If Geometry.UiDefaults.DefaultValue = "" Then
                    _fileText = Replace(_fileText, "", "")
                End If
                ' The first value of the file seeds the start level shown in B00ein.
                B00ein.Text = _fileText
                List1.Rows.Count = 1
                ' FileClose releases the Visual Basic file number held in _dataCount.
                FileClose(_dataCount)
                Button1.Text = "" & Localization.SharedState.LoadedText
                _sampleCount = -1
                ' These four inputs become editable only after a numeric first line has been read.
                B00ein.Enabled = True
                B10ein.Enabled = True
                Alpha.Enabled = True
                Beta.Enabled = True
            Else
                MsgBox(Localization.SharedState.InvalidDataText & "" & Localization.SharedState.LineLabel & "" & CStr(0) & "" & Localization.SharedState.ValueLabel & "" & _fileText & "" & Localization.SharedState.CheckFileText, MsgBoxStyle.Information, Me.Text)
            End If
        End If
    End Sub

    Private Sub CloseDataFile(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FileClose(_dataCount)
    End Sub

    Public Sub HilfeAufrufen()
        ' This path is built without checking IsReady, unlike the F1 handler below.
        Dim helpPath As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(23230)
        Help.ShowHelp(Me, helpPath)
    End Sub

    ''' <summary>
    ''' Runs when the user presses F1 on the form.
    ''' </summary>
    Private Sub OnHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Dim helpPath As String
        ' When IsReady is false, help falls back to the content topic instead of the
        ' formatted help path.
        If Helpers.FlexGridHelpers.IsReady Then
            helpPath = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(23230)
            Help.ShowHelp(Me, helpPath)
        Else
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic)
        End If
    End Sub
End Class
End Namespace
