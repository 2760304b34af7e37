' Lets the user pick a CSV file, check its first line and reset the grid, charts and Y fields from
' it. It also opens help and zooms fonts from the keyboard. The open handler sets shared fields
' such as _selectedFilePath, _dataReader and _lastIndex, and it closes the reader again in both
' branches, so only one line is read. The help methods build the same help path from the helper
' class. The key handler scales the grid and List2 fonts together.
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow
Imports C1.Win.Chart

Namespace PMT

Partial Public Class ExpoGl1
    Inherits System.Windows.Forms.Form

    Private Sub LoadDataFile(sender As Object, e As EventArgs) Handles OeffnenMenuItem.Click
        Dim dlgOpen As OpenFileDialog
        dlgOpen = Me.OpenFileDialog1
        dlgOpen.DefaultExt = ""
        dlgOpen.CheckFileExists = True
        dlgOpen.Filter = "CSV-Dateien (*.csv)|*.csv"
        dlgOpen.Title = Localization.SharedState.FileFilter
        dlgOpen.FileName = ""

        ' Cancelling the dialog leaves every field, the window title and the grid unchanged.
        If dlgOpen.ShowDialog(Me) = DialogResult.OK Then
            _selectedFilePath = dlgOpen.FileName
            Geometry.UiDefaults.NullValue = _selectedFilePath
            Me.Text = Geometry.UiDefaults.EmptyValue & "" & Geometry.UiDefaults.NullValue
            _defaultFileName = dlgOpen.FileName
            _dataLoaded = True
            _dialogVisible = False
            _lastIndex = -1

            ' The reader is opened and then closed within this handler, in whichever branch runs.
            _dataReader = New StreamReader(_selectedFilePath)
            _currentText = _dataReader.ReadLine()

            ' IsNumeric picks the branch: a first line such as "12.5" is accepted, while a text
            ' header line or an empty file (ReadLine gives Nothing) goes to the error message.
            If IsNumeric(_currentText) Then
                If Geometry.UiDefaults.DefaultValue = "" Then
                    _currentText = Replace(_currentText, "", "")
                End If

                If Geometry.UiDefaults.DefaultValue = "" Then
                    _currentText = Replace(_currentText, "", "")
                End If

                Me.YStartTextBox.Text = _currentText
                Me.YMinTextBox.Text = _currentText
                ' Both fields start with the same value, but only YStartTextBox stays editable.
                Me.YMinTextBox.ReadOnly = True
                ' Drops all grid rows except the first, and both charts lose their series, so
                ' stale data from an earlier file is not shown.
                Me.C1FlexGrid1.Rows.Count = 1
                _dataReader.Close()
                _lastIndex = -1
                Me.Alpha.Enabled = True
                Me.FlexChart2.Series.Clear()
                Me.FlexChart1.Series.Clear()
            Else
                _dataReader.Close()
                MsgBox(Localization.SharedState.ReadErrorText & "" & Localization.SharedState.LineText & "" & CStr(0) & "" &
                       Localization.SharedState.ValueText & "" & _currentText & "" & Localization.SharedState.CheckFormatText,
                       MsgBoxStyle.Information, Me.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the same path as the ready branch of OnHelpRequested but does not check IsReady
    ''' first.
    ''' </summary>
    Public Sub HilfeAufrufen()
        Dim hp As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(23210)
        Help.ShowHelp(Me, hp)
    End Sub

    Private Sub OnHelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        Dim hp As String

        ' Without the helper, help opens the content topic instead.
        If Helpers.FlexGridHelpers.IsReady Then
            hp = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(23210)
            Help.ShowHelp(Me, hp)
        Else
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic)
        End If

    End Sub

    Private Sub HandleZoomKeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Dim Schriftgrad As Single
        Dim Schrifttyp As Char
        Dim g1, g2, g3, g4 As C1.Win.C1FlexGrid.C1FlexGrid

        ' Chr(27) is Escape, which never changes the zoom.
        If e.KeyChar = Chr(27) Then
            Exit Sub
        End If

        ' Zooming works only while showHelpHints is true.
        If Not Geometry.UiDefaults.showHelpHints Then
            Exit Sub
        End If

        Schrifttyp = e.KeyChar

        Select Case Schrifttyp
            Case "+"c, "#"c
                g1 = Me.C1FlexGrid1
                Schriftgrad = g1.Font.Size
                ' Each press multiplies the size by 1.1 and the steps compound: 10 points becomes
                ' 11, and three presses give about 13.31.
                Schriftgrad = Schriftgrad * 1.1
                g1.Font = New System.Drawing.Font(g1.Font.Name, Schriftgrad, g1.Font.Style, g1.Font.Unit)
                e.Handled = True
                g1 = Nothing

                g2 = Me.List2
                Schriftgrad = g2.Font.Size
                Schriftgrad = Schriftgrad * 1.1
                g2.Font = New System.Drawing.Font(g2.Font.Name, Schriftgrad, g2.Font.Style, g2.Font.Unit)
                e.Handled = True
                g2 = Nothing

            ' Shrinking divides by the same 1.1, so "+" followed by "-" returns the original size,
            ' apart from float rounding.
            Case "-"c, "'"c
                g3 = Me.C1FlexGrid1
                Schriftgrad = g3.Font.Size
                Schriftgrad = Schriftgrad / 1.1
                g3.Font = New System.Drawing.Font(g3.Font.Name, Schriftgrad, g3.Font.Style, g3.Font.Unit)
                e.Handled = True
                g3 = Nothing

                g4 = Me.List2
                Schriftgrad = g4.Font.Size
                Schriftgrad = Schriftgrad / 1.1
                g4.Font = New System.Drawing.Font(g4.Font.Name, Schriftgrad, g4.Font.Style, g4.Font.Unit)
                e.Handled = True
                g4 = Nothing
        End Select
    End Sub

End Class

End Namespace
