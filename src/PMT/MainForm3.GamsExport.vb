' Exports the form's current grid data to a text file whose location the user picks in a save
' dialog; it returns without writing anything if the dialog is cancelled or the chosen name is
' empty. The output is assembled line by line from resource texts and the numbers held in the
' form's state. The sections are written in this order: fixed header lines, two lists of row
' labels, a list of column labels, one line per column value, a scale factor line, a matrix of
' cell values, and a long fixed trailer. All numbers are formatted with the same resource format
' text and Global.Helpers.FlexGridHelpers.Culture, so the output stays the same whatever the
' user's locale.
Imports System.IO

Namespace PMT
    Partial Public Class MainForm3
        Inherits Form

        ''' <summary>
        ''' Reads _rowCount, _columnCount2, ValueList, _scaleFactor and _cellValues, so these must
        ''' be filled before the call; a count of zero only empties the matching lists and table, it
        ''' does not stop the file from being written.
        ''' </summary>
        Private Sub WriteGamsFile(reportName As String)
            Dim index As Integer
            Dim valueText As String
            Dim column As Integer
            Dim cellText As String

            ' Sets the dialog's default extension, filter and title from resource texts before the
            ' dialog is shown.
            Dim dialog As SaveFileDialog = GetSaveFileDialog1(Me)
            SetDialogDefaultExtension(dialog, GetResourceText(7204))
            SetDialogFilter(dialog, GetResourceText(7214))
            SetDialogTitle(dialog, GetResourceText(7266))
            SetDialogFileName(dialog, GetResourceText(98336))
            ' This call comes after the one above, so the dialog opens with a name built from the
            ' Personal special folder path joined with a resource text.
            SetDialogFileName(dialog, ConcatStrings(GetSpecialFolderPath(Environment.SpecialFolder.Personal), GetResourceText(101892)))

            ' Any result other than OK leaves the method before a file is created.
            If ShowCommonDialog(dialog, Me) <> DialogResult.OK Then
                Return
            End If
            ' An empty file name also ends the method quietly rather than creating a file with no
            ' name.
            If GetTextLength(GetDialogFileName(dialog)) = 0 Then
                Return
            End If

            ' The written file is not the exact path the user chose: the folder and stem are
            ' rebuilt as folder + resource text + stem + resource text, so the extension always
            ' comes from resource 7386.
            Dim fileStem As String = GetFileStemName(GetDialogFileName(dialog))
            Dim folderPath As String = GetDirectoryOfPath(GetDialogFileName(dialog))

            ' The Using block closes and disposes the writer when the block ends, including when a
            ' formatting or indexing error is thrown partway through.
            Using writer As StreamWriter = CreateTextFile(ConcatStrings(ConcatThreeTexts(folderPath, GetResourceText(7380), fileStem), GetResourceText(7386)))
                Dim line As String = GetResourceText(101948)
                WriteTextLine(writer, line)
                line = GetResourceText(7566)
                WriteTextLine(writer, line)

                ' Builds one line listing the rows: the first item uses separator 101880 and each
                ' later item uses 102094. For example, _rowCount = 3 gives header + T(101880) +
                ' "1" + T(102094) + "2" + T(102094) + "3" + T(7656), where T is the resource text.
                line = GetResourceText(102024)
                For index = 1 To _rowCount
                    If index <= 1 Then
                        line = ConcatThreeTexts(line, GetResourceText(101880), index.ToString())
                    Else
                        line = ConcatThreeTexts(line, GetResourceText(102094), index.ToString())
                    End If
                Next
                line = ConcatStrings(line, GetResourceText(7656))
                WriteTextLine(writer, line)

                ' Same shape as the row list above, but with separators 101886 and 102174.
                line = GetResourceText(102104)
                For index = 1 To _rowCount
                    If index <= 1 Then
                        line = ConcatThreeTexts(line, GetResourceText(101886), index.ToString())
                    Else
                        line = ConcatThreeTexts(line, GetResourceText(102174), index.ToString())
                    End If
                Next
                line = ConcatStrings(line, GetResourceText(7656))
                WriteTextLine(writer, line)

                ' Lists columns 1 to _columnCount2 with separators 56196 and 102254, and ends with
                ' terminator 7748 instead of 7656.
                line = GetResourceText(102184)
                For index = 1 To _columnCount2
                    If index <= 1 Then
                        line = ConcatThreeTexts(line, GetResourceText(56196), index.ToString())
                    Else
                        line = ConcatThreeTexts(line, GetResourceText(102254), index.ToString())
                    End If
                Next
                line = ConcatStrings(line, GetResourceText(7748))
                WriteTextLine(writer, line)

                line = GetResourceText(7756)
                WriteTextLine(writer, line)
                line = GetResourceText(102264)
                WriteTextLine(writer, line)
                line = GetResourceText(7656)
                WriteTextLine(writer, line)

                ' Writes one line per column: the column label from resource 56196 plus its
                ' number, then resource 7834, then that column's value taken from ValueList at
                ' indices 1 to _columnCount2.
                For index = 1 To _columnCount2
                    line = ConcatThreeTexts(GetResourceText(56196), index.ToString(), GetResourceText(7834))
                    valueText = MakeSpaces(12)
                    ' The value is formatted with the shared format and culture, then passed
                    ' through FitText with width 10 so the value columns line up.
                    valueText = FitText(ValueList(index).ToString(GetResourceText(5492), Global.Helpers.FlexGridHelpers.Culture), 10)
                    ' Replaces every match of resource 5734 with resource 7844: start 1 and count
                    ' -1 mean all occurrences, and Binary makes the comparison case-sensitive.
                    valueText = ReplaceText(valueText, GetResourceText(5734), GetResourceText(7844), 1, -1, CompareMethod.Binary)
                    line = ConcatStrings(line, valueText)
                    WriteTextLine(writer, line)
                Next

                line = GetResourceText(7656)
                WriteTextLine(writer, line)
                ' The scale factor uses the same format and culture as the other numbers, so it
                ' matches the values written above it.
                line = ConcatThreeTexts(GetResourceText(102332), _scaleFactor.ToString(GetResourceText(5492), Global.Helpers.FlexGridHelpers.Culture), GetResourceText(7748))
                WriteTextLine(writer, line)
                line = GetResourceText(102420)
                WriteTextLine(writer, line)

                ' The header row begins with 8 spaces to sit above the row-label column, followed
                ' by each column label padded to width 8.
                cellText = MakeSpaces(8)
                line = MakeSpaces(8)
                For column = 1 To _columnCount2
                    cellText = ConcatStrings(GetResourceText(56196), column.ToString())
                    cellText = PadTextLeft(cellText, 8)
                    line = ConcatStrings(line, cellText)
                Next
                WriteTextLine(writer, line)

                ' Each matrix row starts with its label padded to width 8, followed by the row's
                ' cells padded the same way, so the cells line up under the 8-wide header labels.
                For index = 1 To _rowCount
                    cellText = ConcatStrings(GetResourceText(101880), index.ToString())
                    cellText = PadTextLeft(cellText, 8)
                    line = cellText
                    For column = 1 To _columnCount2
                        ' _cellValues is indexed column first, then row; swapping the two indices
                        ' would transpose the table or go out of range when the row and column
                        ' counts differ.
                        cellText = _cellValues(column, index).ToString(GetResourceText(5492), Global.Helpers.FlexGridHelpers.Culture)
                        ' Applies the same replacement as the column values, so every number in
                        ' the file goes through one consistent text form.
                        cellText = ReplaceText(cellText, GetResourceText(5734), GetResourceText(7844), 1, -1, CompareMethod.Binary)
                        cellText = PadTextLeft(cellText, 8)
                        line = ConcatStrings(line, cellText)
                    Next
                    WriteTextLine(writer, line)
                Next

                ' From here on, every line is a fixed resource text written as is. The lines
                ' written from an empty string produce blank separator lines in the output.
                line = GetResourceText(6976)
                WriteTextLine(writer, line)
                line = GetResourceText(8266)
                WriteTextLine(writer, line)
                line = GetResourceText(102490)
                WriteTextLine(writer, line)
                line = GetResourceText(6976)
                WriteTextLine(writer, line)
                line = GetResourceText(8356)
                WriteTextLine(writer, line)
                line = GetResourceText(102572)
                WriteTextLine(writer, line)
                line = GetResourceText(102746)
                WriteTextLine(writer, line)
                line = GetResourceText(6976)
                WriteTextLine(writer, line)
                line = GetResourceText(8524)
                WriteTextLine(writer, line)
                line = GetResourceText(102816)
                WriteTextLine(writer, line)
                line = GetResourceText(6976)
                WriteTextLine(writer, line)
                line = GetResourceText(8634)
                WriteTextLine(writer, line)
                line = GetResourceText(102958)
                WriteTextLine(writer, line)
                line = GetResourceText(103034)
                WriteTextLine(writer, line)
                line = GetResourceText(103108)
                WriteTextLine(writer, line)
                line = GetResourceText(103182)
                WriteTextLine(writer, line)
                line = GetResourceText(103256)
                WriteTextLine(writer, line)
                line = GetResourceText(103330)
                WriteTextLine(writer, line)
                line = GetResourceText(6976)
                WriteTextLine(writer, line)
                line = GetResourceText(103404)
                WriteTextLine(writer, line)
                line = GetResourceText(103436)
                WriteTextLine(writer, line)
                line = ""
                WriteTextLine(writer, line)
                line = GetResourceText(103508)
                WriteTextLine(writer, line)
                line = GetResourceText(103530)
                WriteTextLine(writer, line)
                line = ""
                WriteTextLine(writer, line)
                line = GetResourceText(103594)
                WriteTextLine(writer, line)
                line = GetResourceText(103616)
                WriteTextLine(writer, line)
                line = GetResourceText(103680)
                WriteTextLine(writer, line)
                line = GetResourceText(103702)
                WriteTextLine(writer, line)
                line = ""
                line = GetResourceText(103756)
                WriteTextLine(writer, line)
                line = GetResourceText(103782)
                WriteTextLine(writer, line)
                line = ""
                line = GetResourceText(103906)
                WriteTextLine(writer, line)
                line = GetResourceText(103976)
                WriteTextLine(writer, line)
                line = ""
                WriteTextLine(writer, line)
                line = GetResourceText(104118)
                WriteTextLine(writer, line)
                line = ""
                WriteTextLine(writer, line)
                line = GetResourceText(9718)
                WriteTextLine(writer, line)
                line = ""
                WriteTextLine(writer, line)
                line = GetResourceText(104222)
                WriteTextLine(writer, line)
                line = GetResourceText(104292)
                WriteTextLine(writer, line)
                line = GetResourceText(104318)
                WriteTextLine(writer, line)
                line = GetResourceText(9942)
                WriteTextLine(writer, line)
                line = GetResourceText(104368)
                WriteTextLine(writer, line)
                line = GetResourceText(10140)
                WriteTextLine(writer, line)
                line = GetResourceText(10170)
                WriteTextLine(writer, line)
                line = GetResourceText(10238)
                ' This is the last line written; the Using block then flushes and closes the file.
                WriteTextLine(writer, line)
            End Using
        End Sub
    End Class
End Namespace
