' Writes the form's current model data into a text file built almost entirely from resource
' strings, then runs the solver and loads its results. PythonModellerzeugen builds the path and
' opens a StreamWriter. It then writes header lines, the counts _productCount and _columnCount,
' one row each for VectorC, Values, Thresholds, VectorB and WeightsC, the _cellValues matrix, and
' fixed closing text that includes the batch size from FlexGridHelpers. Every array is read from
' index 1 up to its matching count, so each must be at least that large. The file is closed before
' the solver call, which is the last step.
Imports System.IO

Namespace PMT
    Partial Public Class ABCLOT
        Inherits System.Windows.Forms.Form

        Public Sub PythonModellerzeugen()
            Dim j, i As Integer
            Dim dateiname, wert As String
            Dim save1 As SaveFileDialog
            save1 = CType(GetSaveFileDialog(Me), SaveFileDialog)
            save1.DefaultExt = LoadResourceString(19402)
            save1.Filter = LoadResourceString(19410)
            save1.Title = LoadResourceString(19470)
            save1.FileName = LoadResourceString(19526)
            ' This second assignment replaces the first, so the output path starts with the
            ' per-user Internet cache folder followed by resource text, and one more suffix is
            ' appended below.
            save1.FileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & LoadResourceString(19544)
            save1.CheckFileExists = False
            dateiname = save1.FileName & LoadResourceString(19558)
            ' Using disposes the writer even if a write throws; CreateTextFile's result is cast to
            ' StreamWriter, so it must return one.
            Using datein As StreamWriter = CType(CreateTextFile(dateiname), StreamWriter)
                Dim txt As String = LoadResourceString(16320)
                datein.WriteLine(txt)
                txt = LoadResourceString(16410)
                datein.WriteLine(txt)
                txt = LoadResourceString(16472)
                datein.WriteLine(txt)
                datein.WriteLine(LoadResourceString(16616))
                ' Each count is formatted with a resource format string and wrapped in prefix and
                ' suffix text on its own line.
                txt = LoadResourceString(16640) & _productCount.ToString(CStr(LoadResourceString(2254))) & LoadResourceString(5740)
                datein.WriteLine(txt)
                datein.WriteLine(LoadResourceString(16664))
                txt = LoadResourceString(16688) & _columnCount.ToString(CStr(LoadResourceString(2254))) & LoadResourceString(5740)
                datein.WriteLine(txt)
                datein.WriteLine(LoadResourceString(16712))

                wert = MakeSpaces(6)
                wert = PadRightText(LoadResourceString(14252), 6)
                txt = wert
                ' VectorC runs over the columns, not the products; each entry is formatted, has
                ' any separator text inside it replaced, gets the separator appended and is
                ' right-aligned to width 8, so three columns give the label followed by three
                ' aligned entries.
                For j = 1 To _columnCount
                    wert = MakeSpaces(12)
                    wert = FormatValue(VectorC(j), LoadResourceString(6572))
                    ' Replacing the separator resource inside the formatted number first means the
                    ' separator appended after it is the only one that follows each entry.
                    wert = ReplaceText(wert, LoadResourceString(5734), LoadResourceString(7844)) & LoadResourceString(5734)
                    txt = txt & RightAlignText(wert, 8)
                Next
                ' After the loop the row-end text is appended, and then every occurrence of a
                ' second resource sequence anywhere in the row is rewritten to that row-end text.
                txt = txt & LoadResourceString(14346)
                txt = ReplaceText(txt, LoadResourceString(16768), LoadResourceString(14346))
                datein.WriteLine(txt)
                datein.WriteLine(LoadResourceString(16776))

                wert = MakeSpaces(12)
                wert = PadRightText(LoadResourceString(14266), 6)
                txt = wert
                ' This row follows the same pattern but runs over products, aligning each value to
                ' width 6 before the separator is added; with _productCount = 0 the row holds only
                ' the label and the row-end text.
                For j = 1 To _productCount
                    wert = MakeSpaces(12)
                    wert = RightAlignText(FormatValue(Values(j), LoadResourceString(5492)), 6)
                    wert = ReplaceText(wert, LoadResourceString(5734), LoadResourceString(7844)) & LoadResourceString(5734)
                    txt = txt & wert
                Next
                txt = txt & LoadResourceString(14346)
                txt = ReplaceText(txt, LoadResourceString(16768), LoadResourceString(14346))
                datein.WriteLine(txt)
                datein.WriteLine(LoadResourceString(16806))

                wert = MakeSpaces(12)
                wert = PadRightText(LoadResourceString(14280), 6)
                txt = wert
                For j = 1 To _productCount
                    wert = MakeSpaces(12)
                    wert = RightAlignText(FormatValue(Thresholds(j), LoadResourceString(5492)), 6)
                    wert = ReplaceText(wert, LoadResourceString(5734), LoadResourceString(7844)) & LoadResourceString(5734)
                    txt = txt & wert
                Next
                txt = txt & LoadResourceString(14346)
                txt = ReplaceText(txt, LoadResourceString(16768), LoadResourceString(14346))
                datein.WriteLine(txt)
                datein.WriteLine("")
                datein.WriteLine(LoadResourceString(16834))

                wert = MakeSpaces(12)
                ' The VectorB and WeightsC labels are padded to 7 rather than 6.
                wert = PadRightText(LoadResourceString(14294), 7)
                txt = wert
                For j = 1 To _productCount
                    wert = MakeSpaces(12)
                    wert = RightAlignText(FormatValue(VectorB(j), LoadResourceString(5492)), 6)
                    wert = ReplaceText(wert, LoadResourceString(5734), LoadResourceString(7844)) & LoadResourceString(5734)
                    txt = txt & wert
                Next
                txt = txt & LoadResourceString(14346)
                txt = ReplaceText(txt, LoadResourceString(16768), LoadResourceString(14346))
                datein.WriteLine(txt)
                datein.WriteLine("")
                datein.WriteLine(LoadResourceString(16878))

                wert = MakeSpaces(12)
                wert = PadRightText(LoadResourceString(14310), 7)
                txt = wert
                For j = 1 To _productCount
                    ' Weights use the fixed culture from FlexGridHelpers and skip the separator
                    ' replacement, and the separator is appended before the value is aligned to 6,
                    ' unlike the rows above.
                    wert = WeightsC(j).ToString(CStr(LoadResourceString(2440)), Helpers.FlexGridHelpers.Culture) & LoadResourceString(5734)
                    wert = RightAlignText(wert, 6)
                    txt = txt & wert
                Next
                txt = txt & LoadResourceString(14346)
                txt = ReplaceText(txt, LoadResourceString(16768), LoadResourceString(14346))
                datein.WriteLine(txt)
                datein.WriteLine("")

                wert = MakeSpaces(18)
                wert = PadRightText(LoadResourceString(14326), 18)
                txt = wert
                datein.WriteLine(txt)
                ' The matrix produces one output line per product, each starting with eight spaces
                ' and a row prefix, followed by every column value right-aligned to 8.
                For j = 1 To _productCount
                    wert = MakeSpaces(8)
                    txt = wert & LoadResourceString(14340)
                    For i = 1 To _columnCount
                        wert = MakeSpaces(8)
                        wert = RightAlignText(FormatValue(_cellValues(j, i), LoadResourceString(6572)), 8)
                        ' The last column gets no separator, so a row with 3 columns has exactly 2
                        ' separators between its entries.
                        If i >= _columnCount Then
                            wert = ReplaceText(wert, LoadResourceString(5734), LoadResourceString(7844))
                        Else
                            wert = ReplaceText(wert, LoadResourceString(5734), LoadResourceString(7844)) & LoadResourceString(5734)
                        End If
                        txt = txt & wert
                    Next
                    ' Every row except the last ends with a continuation text, and the last ends
                    ' with the row-end text; with 2 products, row 1 takes the continuation and row
                    ' 2 the row-end text.
                    If j >= _productCount Then
                        txt = txt & LoadResourceString(14346)
                    Else
                        txt = txt & LoadResourceString(16906)
                    End If
                    datein.WriteLine(txt)
                Next

                ' Fixed text follows; the same pair of resource lines is written three times, each
                ' time just before a different block.
                txt = LoadResourceString(14346)
                datein.WriteLine(txt)
                txt = LoadResourceString(16914)
                datein.WriteLine(txt)
                txt = LoadResourceString(16996)
                datein.WriteLine(txt)
                txt = LoadResourceString(17058)
                datein.WriteLine(txt)
                txt = LoadResourceString(17208)
                datein.WriteLine(txt)
                txt = LoadResourceString(17392)
                datein.WriteLine(txt)
                txt = LoadResourceString(17542)
                datein.WriteLine(txt)
                txt = LoadResourceString(17724)
                datein.WriteLine(txt)
                txt = LoadResourceString(17754)
                datein.WriteLine(txt)
                txt = LoadResourceString(17788)
                datein.WriteLine(txt)
                txt = LoadResourceString(17828)
                datein.WriteLine(txt)
                txt = LoadResourceString(17724)
                datein.WriteLine(txt)
                txt = LoadResourceString(17754)
                datein.WriteLine(txt)
                txt = LoadResourceString(17948)
                datein.WriteLine(txt)
                txt = LoadResourceString(18084)
                datein.WriteLine(txt)
                txt = LoadResourceString(18114)
                datein.WriteLine(txt)
                txt = LoadResourceString(17724)
                datein.WriteLine(txt)
                txt = LoadResourceString(17754)
                datein.WriteLine(txt)
                txt = LoadResourceString(18286)
                datein.WriteLine(txt)
                ' The batch size is written with the default ToString, without the format string
                ' used for the counts.
                txt = LoadResourceString(18394) & Helpers.FlexGridHelpers.BatchSize.ToString() & LoadResourceString(5740)
                datein.WriteLine(txt)
                datein.WriteLine("")
                txt = LoadResourceString(18474)
                datein.WriteLine(txt)
                txt = LoadResourceString(18540)
                datein.WriteLine(txt)
                txt = LoadResourceString(18590)
                datein.WriteLine(txt)
                txt = LoadResourceString(18702)
                datein.WriteLine(txt)
                txt = LoadResourceString(18814)
                datein.WriteLine(txt)
                txt = LoadResourceString(18914)
                datein.WriteLine(txt)
                txt = LoadResourceString(18972)
                datein.WriteLine(txt)
                txt = LoadResourceString(19026)
                datein.WriteLine(txt)
                txt = LoadResourceString(19164)
                datein.WriteLine(txt)
                ' Closing here finishes the file before the solver runs, so every written line is
                ' flushed by then; the later dispose from Using has nothing left to do.
                datein.Close()
            End Using
            ' Focus moves to the results field, and only after the file is complete does the
            ' solver run and its results load.
            FocusControl(GetResultsField(Me))
            RunSolverAndLoadResults()
        End Sub

    End Class
End Namespace
