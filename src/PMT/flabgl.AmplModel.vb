' Holds two menu handlers of the flabgl form and the file writer AMPLDateiSchreiben.
' AMPLDateiSchreiben asks for a target name in a save dialog and drops its extension to get one
' base path. It then writes three text files, each named by appending a different lookup-table
' suffix to that base. The first file is built from the shared Geometry.UiDefaults tables
' (LabelTexts, ChildCounts, Factors, Ranks) for indices 1 to _maxIndex and from _threshold2, so
' those must be filled before the call. The second file is fixed text, and the third depends only
' on Version and the chosen name.
Imports System.IO

Namespace PMT
    Partial Public Class flabgl
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Any exception while starting the process is reported to the user in a message box.
        ''' </summary>
        Private Sub OnOptimizeOnlineClick(sender As Object, e As EventArgs) Handles OnlineOptimierenToolStripMenuItem.Click
            Try
                ' StartProcess2 gets lookup entry 7084 directly, with no check; a failure goes to
                ' the catch below and the message box is titled with the form's text.
                StartProcess2(GetLookupItem(7084))
            Catch ex As Exception
                ShowMessageBox(ex.Message, MsgBoxStyle.OkOnly, GetFormText(Me))
            End Try
        End Sub

        Public Sub AMPLDateiSchreiben(Version As String)
            Dim saveDlg As SaveFileDialog = GetSaveFileDialog(Me)
            SetFileDialogDefaultExt(saveDlg, GetLookupItem(7204))
            SetFileDialogFilter(saveDlg, GetLookupItem(64466))
            SetDialogTitle(saveDlg, GetLookupItem(10556))
            SetDialogFileName(saveDlg, GetLookupItem(53966))
            ' Cancelling the dialog or confirming an empty name exits before any of the three
            ' files is created.
            If ShowDialogOwned(saveDlg, Me) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            If GetTextLength(GetDialogFileName(saveDlg)) = 0 Then
                Exit Sub
            End If

            ' The directory and the name without its extension are joined with lookup entry 7380
            ' between them, and each output file adds its own suffix to that base. For example, a
            ' choice of plan.txt in some folder gives that folder, entry 7380, then plan.
            Dim baseName As String = GetFileStem(GetDialogFileName(saveDlg))
            Dim path As String = GetParentDirectory(GetDialogFileName(saveDlg))
            Dim fileName As String = ConcatThreeStrings(path, GetLookupItem(7380), baseName)

            Dim line As String
            Dim cell As String
            Dim index As Integer
            Dim position As Integer
            Dim lastEmptyIndex As Integer
            Dim rank As Integer

            ' In the first file, most data lines start with a caption padded to 18 characters, use
            ' entry 10664 between items and end with entry 6976.
            Using dataWriter As StreamWriter = CreateTextFile(ConcatStrings(fileName, GetLookupItem(10600)))
                line = GetLookupItem(64518)
                WriteTextLine(dataWriter, line)
                WriteTextLine(dataWriter, GetLookupItem(64636))

                cell = MakeSpaces(18)
                cell = LeftJustify(GetLookupItem(64674), 18)
                line = cell
                ' Lists the labels of indices 1 to _maxIndex in order; index 0 is not part of this
                ' list.
                For index = 1 To _maxIndex
                    line = ConcatThreeStrings(line, GetLookupItem(10664), Geometry.UiDefaults.LabelTexts(index))
                Next
                line = ConcatStrings(line, GetLookupItem(6976))
                WriteTextLine(dataWriter, line)
                WriteTextLine(dataWriter, GetLookupItem(64698))

                cell = MakeSpaces(18)
                cell = LeftJustify(GetLookupItem(64724), 18)
                line = cell
                For index = 1 To _maxIndex
                    ' Writes the index numbers themselves, formatted with entry 2254, in the same
                    ' order as the labels above.
                    line = ConcatThreeStrings(line, GetLookupItem(10664), FormatValue(index, GetLookupItem(2254)))
                Next
                line = ConcatStrings(line, GetLookupItem(6976))
                WriteTextLine(dataWriter, line)
                WriteTextLine(dataWriter, GetLookupItem(64750))

                cell = MakeSpaces(18)
                cell = LeftJustify(GetLookupItem(64774), 18)
                line = cell
                ' The number is formatted with the culture from FlexGridHelpers rather than the
                ' thread's current culture, so its decimal separator does not follow the user's
                ' regional settings.
                line = ConcatThreeStrings(line, GetLookupItem(10664), _threshold2.ToString(CStr(GetLookupItem(34500)), Helpers.FlexGridHelpers.Culture))
                line = ConcatStrings(line, GetLookupItem(6976))
                WriteTextLine(dataWriter, line)

                ' Finds the highest index with no children. With ChildCounts 2, 0, 1, 0 for
                ' indices 1 to 4, the result is 4. If every index has children, it stays 0 and
                ' LabelTexts(0) is written below.
                lastEmptyIndex = 0
                For index = 1 To _maxIndex
                    If Geometry.UiDefaults.ChildCounts(index) = 0 Then
                        lastEmptyIndex = index
                    End If
                Next
                WriteTextLine(dataWriter, GetLookupItem(64812))

                cell = MakeSpaces(18)
                cell = LeftJustify(GetLookupItem(64834), 18)
                line = cell
                line = ConcatThreeStrings(line, GetLookupItem(10664), Geometry.UiDefaults.LabelTexts(lastEmptyIndex))
                line = ConcatStrings(line, GetLookupItem(6976))
                WriteTextLine(dataWriter, line)
                WriteTextLine(dataWriter, GetLookupItem(64870))

                cell = MakeSpaces(18)
                cell = LeftJustify(GetLookupItem(64904), 18)
                line = cell
                ' For each index, the label is right-justified to 8 characters and its factor to
                ' 6, so each label and factor pair takes 14 characters when the values fit.
                For index = 1 To _maxIndex
                    cell = MakeSpaces(3)
                    cell = Geometry.UiDefaults.LabelTexts(index)
                    line = ConcatStrings(line, RightJustify(cell, 8))
                    cell = MakeSpaces(8)
                    ' CSng narrows the factor to single precision before it is formatted with
                    ' entry 2440.
                    cell = CSng(Geometry.UiDefaults.Factors(index)).ToString(CStr(GetLookupItem(2440)), Helpers.FlexGridHelpers.Culture)
                    cell = RightJustify(cell, 6)
                    line = ConcatStrings(line, cell)
                Next
                line = ConcatStrings(line, GetLookupItem(6976))
                WriteTextLine(dataWriter, line)
                WriteTextLine(dataWriter, GetLookupItem(64928))

                ' Writes one line per index that has children, listing the labels for Ranks(index,
                ' 1) through Ranks(index, ChildCounts(index)). Indices with zero children, such as
                ' the one found above, get no line.
                For index = 1 To _maxIndex
                    cell = MakeSpaces(18)
                    cell = LeftJustify(ConcatThreeStrings(GetLookupItem(64968), Geometry.UiDefaults.LabelTexts(index), GetLookupItem(64990)), 30)
                    line = cell
                    If Geometry.UiDefaults.ChildCounts(index) > 0 Then
                        For position = 1 To Geometry.UiDefaults.ChildCounts(index)
                            ' Ranks stores index numbers, so each one is mapped through LabelTexts
                            ' before it is written.
                            rank = Geometry.UiDefaults.Ranks(index, position)
                            cell = Geometry.UiDefaults.LabelTexts(rank)
                            line = ConcatStrings(line, RightJustify(cell, 6))
                        Next
                        line = ConcatStrings(line, GetLookupItem(6976))
                        WriteTextLine(dataWriter, line)
                    End If
                Next
                CloseWriter(dataWriter)
            End Using

            ' The second file is fixed lookup-table text and does not depend on the geometry
            ' tables or the chosen name.
            Using modelWriter As StreamWriter = CreateTextFile(ConcatStrings(fileName, GetLookupItem(10876)))
                WriteTextLine(modelWriter, GetLookupItem(65004))
                WriteTextLine(modelWriter, GetLookupItem(65038))
                WriteTextLine(modelWriter, GetLookupItem(65168))
                WriteTextLine(modelWriter, GetLookupItem(65312))
                WriteTextLine(modelWriter, GetLookupItem(65444))
                WriteTextLine(modelWriter, GetLookupItem(65506))
                WriteTextLine(modelWriter, GetLookupItem(65622))
                WriteTextLine(modelWriter, GetLookupItem(65718))
                WriteTextLine(modelWriter, GetLookupItem(65868))
                WriteTextLine(modelWriter, GetLookupItem(2248))
                WriteTextLine(modelWriter, GetLookupItem(12498))
                WriteTextLine(modelWriter, GetLookupItem(2248))
                WriteTextLine(modelWriter, GetLookupItem(65982))
                WriteTextLine(modelWriter, GetLookupItem(66018))
                WriteTextLine(modelWriter, GetLookupItem(66070))
                WriteTextLine(modelWriter, GetLookupItem(66146))
                WriteTextLine(modelWriter, GetLookupItem(66250))
                WriteTextLine(modelWriter, GetLookupItem(66316))
                WriteTextLine(modelWriter, GetLookupItem(66380))
                WriteTextLine(modelWriter, GetLookupItem(66510))
                CloseWriter(modelWriter)
            End Using

            Using runWriter As StreamWriter = CreateTextFile(ConcatStrings(fileName, GetLookupItem(13638)))
                ' When Version contains entry 7058, the run file gets eight lines, five of which
                ' embed the base name. Otherwise it gets three fixed lines that do not mention the
                ' name.
                If ContainsText(Version, GetLookupItem(7058)) Then
                    WriteTextLine(runWriter, ConcatThreeStrings(GetLookupItem(13650), baseName, GetLookupItem(13666)))
                    WriteTextLine(runWriter, ConcatThreeStrings(GetLookupItem(13680), baseName, GetLookupItem(13694)))
                    WriteTextLine(runWriter, GetLookupItem(13708))
                    WriteTextLine(runWriter, GetLookupItem(13752))
                    WriteTextLine(runWriter, GetLookupItem(13800))
                    WriteTextLine(runWriter, ConcatThreeStrings(GetLookupItem(13816), baseName, GetLookupItem(13840)))
                    WriteTextLine(runWriter, ConcatThreeStrings(GetLookupItem(66634), baseName, GetLookupItem(13840)))
                    WriteTextLine(runWriter, ConcatThreeStrings(GetLookupItem(66658), baseName, GetLookupItem(13840)))
                Else
                    WriteTextLine(runWriter, GetLookupItem(13800))
                    WriteTextLine(runWriter, GetLookupItem(13886))
                    WriteTextLine(runWriter, GetLookupItem(66720))
                End If
                CloseWriter(runWriter)
            End Using

            ' The confirmation repeats the base path three times with lookup text between the
            ' copies and ends with the run-file suffix 13638.
            ShowMessageBox(ConcatStringArray(New String() {GetLookupItem(13942), fileName, GetLookupItem(14000), fileName, GetLookupItem(14016), fileName, GetLookupItem(13638)}), MsgBoxStyle.OkOnly, GetFormText(Me))
        End Sub

        Private Sub OnPythonModelClick(sender As Object, e As EventArgs) Handles PythonModellToolStripMenuItem.Click
            ' When the cycle-time box still has focus, RecalculateValues runs first, with no
            ' sender or event arguments, so that the recalculation happens before the model is
            ' generated.
            If IsFocused(GetCycleTimeBox(Me)) Then
                RecalculateValues(Nothing, Nothing)
            End If
            Try
                PythonModellerzeugen()
            Catch ex As Exception
            End Try
        End Sub
    End Class
End Namespace
