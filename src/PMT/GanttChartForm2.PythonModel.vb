' Builds a text file out of lookup strings and the form's numeric arrays, then hands control back
' to the Gantt display and the solver. The method writes a fixed sequence: header lines that carry
' the row and column counts, one fixed-width line per value array, the matrix of cell values, the
' upper and lower limit rows, and a long block of lookup text. `_rowCount` and `_columnCount` set
' every loop bound, so the arrays must hold entries up to those indexes. The `_promptForLimits`
' flag decides both whether the limits are asked for and whether extra lines go into the final
' block. After the file is closed, the status label is updated, the Gantt control is reset and
' refreshed, and `RunSolver` is called.
Namespace PMT
    Partial Public Class GanttChartForm2
        Inherits Form

        ''' <summary>
        ''' Arrays are read with 1-based row indexes and 0-based column indexes. `Column1Values` to
        ''' `Column4Values` run from 1 to `_rowCount`, `_resultValues` runs from 0 to
        ''' `_columnCount`, and `CellValues` uses both ranges.
        ''' </summary>
        Public Sub PythonModellerzeugen()
            Dim rowIndex As Integer
            Dim fileName As String
            Dim cell As String
            Dim columnIndex As Integer
            Dim saveDialog As SaveFileDialog
            Dim maxValue As Single
            Dim minValue As Single
            Dim columnRange As String
            Dim columnRangeShort As String

            ' Only the dialog's properties are used below, and the output path is taken from its
            ' `FileName` property.
            saveDialog = CType(GetModelSaveDialog(Me), SaveFileDialog)
            saveDialog.DefaultExt = CStr(ResolveLookupValue(19402))
            saveDialog.Filter = CStr(ResolveLookupValue(19410))
            saveDialog.Title = CStr(ResolveLookupValue(19470))
            saveDialog.FileName = CStr(ResolveLookupValue(219600))
            ' This assignment replaces the previous `FileName`, so the base path is the
            ' InternetCache special folder followed by a lookup string.
            saveDialog.FileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & CStr(ResolveLookupValue(219618))
            saveDialog.CheckFileExists = False
            ' Any extension or suffix in the final path comes from the string concatenated here.
            fileName = saveDialog.FileName & CStr(ResolveLookupValue(19558))
            ' `File.CreateText` creates the file or overwrites an existing one at that path. If
            ' the file cannot be opened, the exception leaves the method before any status, Gantt
            ' or solver step.
            Using writer As System.IO.StreamWriter = System.IO.File.CreateText(fileName)
                Dim line As String = CStr(ResolveLookupValue(219632))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(16410))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(16472))
                writer.WriteLine(line)
                writer.WriteLine(CStr(ResolveLookupValue(16616)))
                ' The row count is written as a number in a lookup format, between two lookup
                ' strings.
                line = CStr(ResolveLookupValue(16640)) & _rowCount.ToString(CStr(ResolveLookupValue(2254))) & CStr(ResolveLookupValue(5740))
                writer.WriteLine(line)
                writer.WriteLine(CStr(ResolveLookupValue(16664)))
                ' The header carries `_columnCount` + 1 because each column-indexed loop below
                ' runs from 0 to `_columnCount` inclusive.
                line = CStr(ResolveLookupValue(16688)) & (_columnCount + 1).ToString(CStr(ResolveLookupValue(2254))) & CStr(ResolveLookupValue(5740))
                writer.WriteLine(line)
                writer.WriteLine(CStr(ResolveLookupValue(16712)))

                ' Result row
                cell = Space(6)
                ' `LSet` pads the label with spaces or cuts it to exactly 6 characters, so the
                ' values start at the same position whatever the label text.
                cell = LSet(CStr(ResolveLookupValue(14252)), 6)
                line = cell
                ' Worked example: with `_columnCount` = 3 the loop writes 4 cells of 8 characters
                ' each, so the values take 32 characters after the 6-character label before the
                ' terminator is added.
                For rowIndex = 0 To _columnCount
                    cell = Space(12)
                    ' `RSet` right-aligns the number plus its appended string in 8 characters.
                    ' Longer text is cut to its first 8 characters, which can drop that appended
                    ' string.
                    cell = Format(_resultValues(rowIndex), CStr(ResolveLookupValue(2254))) & CStr(ResolveLookupValue(5734))
                    line = line & RSet(cell, 8)
                Next
                line = line & CStr(ResolveLookupValue(14346))
                ' The substitution runs on the whole line after the terminator is appended, so it
                ' also catches a match that spans the last cell and the terminator. The same step
                ' ends each single-array row below.
                line = Replace(line, CStr(ResolveLookupValue(16768)), CStr(ResolveLookupValue(14346)))
                writer.WriteLine(line)
                writer.WriteLine(CStr(ResolveLookupValue(16776)))

                ' Second column
                cell = Space(12)
                cell = LSet(CStr(ResolveLookupValue(14266)), 6)
                line = cell
                For rowIndex = 1 To _rowCount
                    cell = Space(12)
                    ' A width of 10 here, against 8 for the result, third and fourth rows, sets
                    ' this row's spacing. A formatted value longer than 10 characters is
                    ' truncated.
                    cell = RSet(Format(Column2Values(rowIndex), CStr(ResolveLookupValue(5492))), 10)
                    ' Any copy of the separator string inside the right-aligned number is replaced
                    ' first, so the appended separator is the only one in the cell. Each array row
                    ' and the matrix use this same two-step pattern.
                    cell = Replace(cell, CStr(ResolveLookupValue(5734)), CStr(ResolveLookupValue(7844))) & CStr(ResolveLookupValue(5734))
                    line = line & cell
                Next
                line = line & CStr(ResolveLookupValue(14346))
                line = Replace(line, CStr(ResolveLookupValue(16768)), CStr(ResolveLookupValue(14346)))
                writer.WriteLine(line)
                writer.WriteLine(CStr(ResolveLookupValue(16806)))

                ' First column
                cell = Space(12)
                cell = LSet(CStr(ResolveLookupValue(14280)), 6)
                line = cell
                For rowIndex = 1 To _rowCount
                    cell = Space(12)
                    ' Same layout as the previous row: a 6-character label and 10-character cells,
                    ' one per row index.
                    cell = RSet(Format(Column1Values(rowIndex), CStr(ResolveLookupValue(5492))), 10)
                    cell = Replace(cell, CStr(ResolveLookupValue(5734)), CStr(ResolveLookupValue(7844))) & CStr(ResolveLookupValue(5734))
                    line = line & cell
                Next
                line = line & CStr(ResolveLookupValue(14346))
                line = Replace(line, CStr(ResolveLookupValue(16768)), CStr(ResolveLookupValue(14346)))
                writer.WriteLine(line)
                writer.WriteLine("")
                writer.WriteLine(CStr(ResolveLookupValue(16834)))

                ' Third column
                cell = Space(12)
                ' The third and fourth rows use a 7-character label and 8-character cells, so
                ' their values do not line up with the two rows above.
                cell = LSet(CStr(ResolveLookupValue(14294)), 7)
                line = cell
                For rowIndex = 1 To _rowCount
                    cell = Space(12)
                    cell = RSet(Format(Column3Values(rowIndex), CStr(ResolveLookupValue(5492))), 8)
                    cell = Replace(cell, CStr(ResolveLookupValue(5734)), CStr(ResolveLookupValue(7844))) & CStr(ResolveLookupValue(5734))
                    line = line & cell
                Next
                line = line & CStr(ResolveLookupValue(14346))
                line = Replace(line, CStr(ResolveLookupValue(16768)), CStr(ResolveLookupValue(14346)))
                writer.WriteLine(line)
                writer.WriteLine("")
                writer.WriteLine(CStr(ResolveLookupValue(219724)))

                ' Fourth column
                cell = Space(12)
                cell = LSet(CStr(ResolveLookupValue(14310)), 7)
                line = cell
                For rowIndex = 1 To _rowCount
                    cell = Space(12)
                    ' Unlike the other array rows, this one formats with the same lookup format as
                    ' the counts and the limits.
                    cell = RSet(Format(Column4Values(rowIndex), CStr(ResolveLookupValue(2254))), 8)
                    cell = Replace(cell, CStr(ResolveLookupValue(5734)), CStr(ResolveLookupValue(7844))) & CStr(ResolveLookupValue(5734))
                    line = line & cell
                Next
                line = line & CStr(ResolveLookupValue(14346))
                line = Replace(line, CStr(ResolveLookupValue(16768)), CStr(ResolveLookupValue(14346)))
                writer.WriteLine(line)
                writer.WriteLine("")

                ' Value matrix
                cell = Space(18)
                ' The matrix heading goes on a line of its own, padded or cut to 18 characters.
                cell = LSet(CStr(ResolveLookupValue(14326)), 18)
                line = cell
                writer.WriteLine(line)
                ' Each matrix line starts with 10 spaces and a lookup prefix, followed by one
                ' 8-character cell per column index from 0 to `_columnCount`.
                For rowIndex = 1 To _rowCount
                    cell = Space(10)
                    line = cell & CStr(ResolveLookupValue(14340))
                    For columnIndex = 0 To _columnCount
                        cell = Space(8)
                        cell = RSet(Format(CellValues(rowIndex, columnIndex), CStr(ResolveLookupValue(6572))), 8)
                        ' The separator follows every cell except the last. With `_columnCount` =
                        ' 2, cells 0 and 1 get it and cell 2 does not, so a row holds 3 values and
                        ' 2 separators.
                        If columnIndex < _columnCount Then
                            cell = Replace(cell, CStr(ResolveLookupValue(5734)), CStr(ResolveLookupValue(7844))) & CStr(ResolveLookupValue(5734))
                        Else
                            cell = Replace(cell, CStr(ResolveLookupValue(5734)), CStr(ResolveLookupValue(7844)))
                        End If
                        line = line & cell
                    Next
                    ' Rows before the last end with one lookup string, and the last row ends with
                    ' the terminator used elsewhere. If `_rowCount` is 0 the loop writes nothing,
                    ' leaving only the heading and the lone terminator line after the loop.
                    If rowIndex < _rowCount Then
                        line = line & CStr(ResolveLookupValue(16906))
                    Else
                        line = line & CStr(ResolveLookupValue(14346))
                    End If
                    writer.WriteLine(line)
                Next
                line = CStr(ResolveLookupValue(14346))
                writer.WriteLine(line)

                ' Upper limits
                maxValue = 999.0F
                If _promptForLimits Then
                    ' When the entry is not numeric, including the empty string InputBox returns
                    ' on Cancel, the default limit is kept.
                    Dim entry As String = InputBox(CStr(ResolveLookupValue(219754)), Me.Text, maxValue.ToString(), 0, 0)
                    ' `Single.TryParse` sets `maxValue` to 0 when it fails, so this explicit reset
                    ' is what keeps 999 instead of 0.
                    If Not Single.TryParse(entry, maxValue) Then maxValue = 999.0F
                End If
                writer.WriteLine(CStr(ResolveLookupValue(219792)))
                cell = Space(12)
                cell = LSet(CStr(ResolveLookupValue(219836)), 12)
                line = cell
                ' The single limit value is repeated once per row index, so every row gets the
                ' same upper bound.
                For rowIndex = 1 To _rowCount
                    cell = Space(12)
                    ' Width 6 is a minimum: a limit whose formatted text is longer than 6
                    ' characters is kept whole before the appended string.
                    cell = Format(maxValue, CStr(ResolveLookupValue(2254))).PadLeft(6) & CStr(ResolveLookupValue(5734))
                    line = line & cell
                Next
                line = line & CStr(ResolveLookupValue(14346))
                line = Replace(line, CStr(ResolveLookupValue(16768)), CStr(ResolveLookupValue(14346)))
                writer.WriteLine(line)
                writer.WriteLine("")

                ' Lower limits
                minValue = 0.0F
                If _promptForLimits Then
                    ' Same rule as the upper limit: a non-numeric entry or Cancel keeps the
                    ' default limit.
                    Dim entry As String = InputBox(CStr(ResolveLookupValue(219856)), Me.Text, minValue.ToString(), 0, 0)
                    ' Here a failed parse already leaves 0, the same as the default, so both paths
                    ' end with 0.
                    If Not Single.TryParse(entry, minValue) Then minValue = 0.0F
                End If
                writer.WriteLine(CStr(ResolveLookupValue(219894)))
                cell = Space(12)
                cell = LSet(CStr(ResolveLookupValue(219938)), 12)
                line = cell
                For rowIndex = 1 To _rowCount
                    cell = Space(12)
                    ' Lower limits use the same 6-character minimum width and repeat one value per
                    ' row, as the upper limits do.
                    cell = Format(minValue, CStr(ResolveLookupValue(2254))).PadLeft(6) & CStr(ResolveLookupValue(5734))
                    line = line & cell
                Next
                line = line & CStr(ResolveLookupValue(14346))
                line = Replace(line, CStr(ResolveLookupValue(16768)), CStr(ResolveLookupValue(14346)))
                writer.WriteLine(line)
                writer.WriteLine("")

                ' Script body
                line = CStr(ResolveLookupValue(219958))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(17058))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(17208))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(220040))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(17392))
                writer.WriteLine(line)
                ' With `_promptForLimits` false, the lines here and in the later conditional block
                ' are left out. The number of lines written therefore depends on that flag as well
                ' as on the counts.
                If _promptForLimits Then
                    line = CStr(ResolveLookupValue(220224))
                    writer.WriteLine(line)
                End If
                line = CStr(ResolveLookupValue(220378))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(17724))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(17754))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(220616))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(17828))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(17724))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(17754))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(220656))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(220696))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(18084))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(18114))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(18084))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(220840))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(17724))
                writer.WriteLine(line)
                ' `columnRange` embeds `_columnCount` + 1, matching the number of values per
                ' matrix row. It is reused unchanged in every line below that includes it.
                columnRange = CStr(ResolveLookupValue(220946)) & (_columnCount + 1).ToString(CStr(ResolveLookupValue(2254))) & CStr(ResolveLookupValue(5740))
                line = CStr(ResolveLookupValue(220966)) & columnRange & CStr(ResolveLookupValue(2656))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(220996))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(17724))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(220966)) & columnRange & CStr(ResolveLookupValue(2656))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(221134))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(221250))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(221276))
                writer.WriteLine(line)
                ' This block is written only when the limits were open to prompting, the same
                ' condition that controls the earlier extra line.
                If _promptForLimits Then
                    line = CStr(ResolveLookupValue(17724))
                    writer.WriteLine(line)
                    line = CStr(ResolveLookupValue(220966)) & columnRange & CStr(ResolveLookupValue(2656))
                    writer.WriteLine(line)
                    line = CStr(ResolveLookupValue(221348))
                    writer.WriteLine(line)
                    ' `columnRangeShort` uses `_columnCount` without the + 1. With `_columnCount`
                    ' = 3, this string carries 3 while `columnRange` carries 4.
                    columnRangeShort = CStr(ResolveLookupValue(220946)) & _columnCount.ToString(CStr(ResolveLookupValue(2254))) & CStr(ResolveLookupValue(5740))
                    line = CStr(ResolveLookupValue(17724))
                    writer.WriteLine(line)
                    line = CStr(ResolveLookupValue(220966)) & columnRangeShort & CStr(ResolveLookupValue(2656))
                    writer.WriteLine(line)
                    line = CStr(ResolveLookupValue(221468))
                    writer.WriteLine(line)
                    line = CStr(ResolveLookupValue(17724))
                    writer.WriteLine(line)
                    line = CStr(ResolveLookupValue(220966)) & columnRangeShort & CStr(ResolveLookupValue(2656))
                    writer.WriteLine(line)
                    line = CStr(ResolveLookupValue(221634))
                    writer.WriteLine(line)
                    line = CStr(ResolveLookupValue(17724))
                    writer.WriteLine(line)
                    ' This line embeds `_columnCount` + 1 directly between two lookup strings
                    ' rather than through `columnRange`.
                    line = CStr(ResolveLookupValue(221764)) & (_columnCount + 1).ToString(CStr(ResolveLookupValue(2254))) & CStr(ResolveLookupValue(57464))
                    writer.WriteLine(line)
                    line = CStr(ResolveLookupValue(221810))
                    writer.WriteLine(line)
                    columnRangeShort = CStr(ResolveLookupValue(220946)) & _columnCount.ToString(CStr(ResolveLookupValue(2254))) & CStr(ResolveLookupValue(5740))
                    line = CStr(ResolveLookupValue(17724))
                    writer.WriteLine(line)
                    line = CStr(ResolveLookupValue(220966)) & columnRange & CStr(ResolveLookupValue(2656))
                    writer.WriteLine(line)
                    line = CStr(ResolveLookupValue(221928))
                    writer.WriteLine(line)
                    line = CStr(ResolveLookupValue(17724))
                    writer.WriteLine(line)
                    line = CStr(ResolveLookupValue(222124))
                    writer.WriteLine(line)
                End If
                ' `FlexGridHelpers.BatchSize` is written into the file here and read again for the
                ' status message after the file is closed.
                line = CStr(ResolveLookupValue(18394)) & Global.Helpers.FlexGridHelpers.BatchSize.ToString() & CStr(ResolveLookupValue(5740))
                writer.WriteLine(line)
                writer.WriteLine("")
                line = CStr(ResolveLookupValue(18474))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(18540))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(18590))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(18702))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(18814))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(18914))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(222242))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(222296))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(18914))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(222402))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(222456))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(18914))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(222562))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(222616))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(18914))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(222722))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(222776))
                writer.WriteLine(line)
                line = CStr(ResolveLookupValue(19164))
                writer.WriteLine(line)
                ' `Close` flushes the writer before `End Using` disposes it, so everything written
                ' is on disk before the status, Gantt and solver steps.
                writer.Close()
            End Using
            SetToolStripItemText(GetStatusLabel(Me), "")
            ' The label is cleared and then set to a message built around `BatchSize`.
            SetToolStripItemText(GetStatusLabel(Me), CStr(ResolveLookupValue(222882)) & Global.Helpers.FlexGridHelpers.BatchSize.ToString() & CStr(ResolveLookupValue(222940)))
            ' The Gantt control is reset and then refreshed, and both steps complete before
            ' `RunSolver` is called.
            ResetGantt(GetGanttControl(Me))
            RefreshGantt(GetGanttControl(Me))
            ' The solver runs only after the file has been written and closed without an
            ' exception, because any failure earlier leaves the method first.
            RunSolver()
        End Sub
    End Class
End Namespace
