' Builds a text file line by line and then calls ImportScheduleData. Most lines are fixed resource
' texts, mixed with the form's _rowCount, _columnCount2 and _scaleFactor, a header row from
' ValueList and one row per record from _cellValues. Numbers use the resource format code and the
' culture in Helpers.FlexGridHelpers. Some values also get one resource text replaced by another
' before they are written. The writer is opened before the Try block and is disposed in its
' Finally, so ImportScheduleData runs only when writing finishes without an exception.
Namespace PMT
Partial Public Class MainForm3
    Inherits System.Windows.Forms.Form

    Public Sub PythonModellerzeugen()
        Dim a As Integer
        Dim Dateiname As String
        Dim TextPython As System.String
        Dim i As Integer
        Dim FileDepot As SaveFileDialog
        Dim NeuerWriter As System.IO.StreamWriter

        FileDepot = GetSaveFileDialog1(Me)
        SetDialogDefaultExtension(FileDepot, GetResourceText(19402))
        SetDialogFilter(FileDepot, GetResourceText(19410))
        SetDialogTitle(FileDepot, GetResourceText(19470))
        SetDialogFileName(FileDepot, GetResourceText(106698))
        SetDialogFileName(FileDepot, ConcatStrings(GetSpecialFolderPath(Environment.SpecialFolder.InternetCache), GetResourceText(106714)))
        SetCheckFileExists(FileDepot, False)
        ' A further resource suffix goes on the end of the dialog's file name. The writer is
        ' created outside the Try, so if CreateTextFile throws, the Finally never runs and there
        ' is nothing to dispose.
        Dateiname = ConcatStrings(GetDialogFileName(FileDepot), GetResourceText(19558))
        NeuerWriter = CreateTextFile(Dateiname)

        Try
            Dim ScriptZeile As System.String = GetResourceText(106726)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(16410)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(16472)
            WriteTextLine(NeuerWriter, ScriptZeile)
            WriteTextLine(NeuerWriter, GetResourceText(106806))
            ScriptZeile = ConcatThreeTexts(GetResourceText(106834), _rowCount.ToString(CStr(GetResourceText(2254))), GetResourceText(5740))
            WriteTextLine(NeuerWriter, ScriptZeile)
            WriteTextLine(NeuerWriter, GetResourceText(106858))
            ScriptZeile = ConcatThreeTexts(GetResourceText(106884), _rowCount.ToString(CStr(GetResourceText(2254))), GetResourceText(5740))
            WriteTextLine(NeuerWriter, ScriptZeile)
            WriteTextLine(NeuerWriter, GetResourceText(106908))
            ScriptZeile = ConcatThreeTexts(GetResourceText(106932), _columnCount2.ToString(CStr(GetResourceText(2254))), GetResourceText(5740))
            WriteTextLine(NeuerWriter, ScriptZeile)
            WriteTextLine(NeuerWriter, GetResourceText(106956))
            ' The scale factor is formatted with the helper culture. ReplaceText starts at
            ' position 1 with a count of -1, so it replaces every match of resource text 5734 with
            ' resource text 7844 before the prefix is added.
            ScriptZeile = _scaleFactor.ToString(CStr(GetResourceText(5492)), Global.Helpers.FlexGridHelpers.Culture)
            TextPython = ReplaceText(ScriptZeile, GetResourceText(5734), GetResourceText(7844), 1, -1, CompareMethod.Binary)
            ScriptZeile = ConcatStrings(GetResourceText(106982), TextPython)
            WriteTextLine(NeuerWriter, ScriptZeile)
            WriteTextLine(NeuerWriter, GetResourceText(106996))

            TextPython = MakeSpaces(10)
            ' The header line is a label padded to width 7, then one field for each ValueList
            ' entry from 1 to _columnCount2. Every field except the last gets separator 5734, and
            ' each is right-padded to 10. With _columnCount2 = 3 that gives three fields, and only
            ' the first two carry the separator.
            TextPython = LeftPadText(GetResourceText(107034), 7)
            ScriptZeile = TextPython
            For a = 1 To _columnCount2
                If a < _columnCount2 Then
                    TextPython = ConcatStrings(ValueList(a).ToString(CStr(GetResourceText(5492)), Global.Helpers.FlexGridHelpers.Culture), GetResourceText(5734))
                Else
                    TextPython = ValueList(a).ToString(CStr(GetResourceText(5492)), Global.Helpers.FlexGridHelpers.Culture)
                End If
                TextPython = RightPadText(TextPython, 10)
                ScriptZeile = ConcatStrings(ScriptZeile, TextPython)
            Next a
            ScriptZeile = ConcatStrings(ScriptZeile, GetResourceText(14346))
            WriteTextLine(NeuerWriter, ScriptZeile)
            WriteTextLine(NeuerWriter, "")
            WriteTextLine(NeuerWriter, GetResourceText(16834))

            TextPython = MakeSpaces(18)
            TextPython = LeftPadText(GetResourceText(107048), 18)
            ScriptZeile = TextPython
            WriteTextLine(NeuerWriter, ScriptZeile)
            ' This writes one line per row from 1 to _rowCount. _cellValues is indexed (column,
            ' row), and both indexes start at 1.
            For a = 1 To _rowCount
                TextPython = MakeSpaces(8)
                ScriptZeile = ConcatStrings(TextPython, GetResourceText(14340))
                For i = 1 To _columnCount2
                    TextPython = MakeSpaces(10)
                    ' Padding to 10 happens before the replacement and before the separator is
                    ' appended. If the replacement text differs in length from the text it
                    ' replaces, the field width shifts by that difference.
                    TextPython = RightPadText(_cellValues(i, a).ToString(CStr(GetResourceText(5492)), Global.Helpers.FlexGridHelpers.Culture), 10)
                    If i < _columnCount2 Then
                        TextPython = ConcatStrings(ReplaceText(TextPython, GetResourceText(5734), GetResourceText(7844), 1, -1, CompareMethod.Binary), GetResourceText(5734))
                    Else
                        TextPython = ReplaceText(TextPython, GetResourceText(5734), GetResourceText(7844), 1, -1, CompareMethod.Binary)
                    End If
                    ScriptZeile = ConcatStrings(ScriptZeile, TextPython)
                Next i
                ' Rows before the last end with resource text 16906. The last row ends with 14346,
                ' the same closing text used after the header line.
                If a < _rowCount Then
                    ScriptZeile = ConcatStrings(ScriptZeile, GetResourceText(16906))
                Else
                    ScriptZeile = ConcatStrings(ScriptZeile, GetResourceText(14346))
                End If
                WriteTextLine(NeuerWriter, ScriptZeile)
            Next a

            ScriptZeile = GetResourceText(14346)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(107062)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(16996)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(107144)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(107294)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(107478)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(107628)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(107762)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(107792)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(107916)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(107946)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(108070)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(108100)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(107916)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(108188)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(108222)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ' This count is written with the default ToString, not the shared format code, and it
            ' is one less than the row count. For example, 12 rows write 11.
            ScriptZeile = ConcatThreeTexts(GetResourceText(108412), (_rowCount - 1).ToString(), GetResourceText(57464))
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(108188)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(108450)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ' The batch size comes from the shared FlexGridHelpers setting, not from this form's
            ' data.
            ScriptZeile = ConcatThreeTexts(GetResourceText(18394), Global.Helpers.FlexGridHelpers.BatchSize.ToString(), GetResourceText(5740))
            WriteTextLine(NeuerWriter, ScriptZeile)
            WriteTextLine(NeuerWriter, "")
            ScriptZeile = GetResourceText(18474)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(18540)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(18590)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(18702)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(18814)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(108658)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(108716)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(108770)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ScriptZeile = GetResourceText(19164)
            WriteTextLine(NeuerWriter, ScriptZeile)
            ' The writer is closed at the end of the successful path. The Finally block still
            ' disposes it when any write throws part-way, and the partly written file is left in
            ' place.
            CloseTextWriter(NeuerWriter)
        Finally
            If NeuerWriter IsNot Nothing Then
                DisposeObject(NeuerWriter)
            End If
        End Try

        ' This line runs only when the Try block completed. An exception from any write passes
        ' through the Finally and skips the import.
        ImportScheduleData()
    End Sub
End Class
End Namespace
