' Exports the form's current data as two text files next to a name picked in a save dialog. The
' dialog's file name is stripped of its extension, and each output file gets a suffix from the
' resources unless the uppercased base name already contains that suffix. The first file is built
' from _productCount, _columnCount, VectorC, Values, Thresholds, VectorB and _cellValues, one
' labelled line per vector and one line per product row of the matrix. The second file holds only
' fixed resource lines and does not depend on the data. A message naming the base file then closes
' the run.
Imports System.IO

Namespace PMT
    Partial Public Class ABCLOT
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Writes both files in order, data file first; if the dialog is cancelled or returns an
        ''' empty name, nothing is written. StreamWriter(path) replaces any existing file of that
        ''' name, and an exception while writing the first file skips the second file and the
        ''' message.
        ''' </summary>
        Public Sub OPLDateienSchreiben()

            Dim myDateiName, myZahl, myBasisName As String
            Dim myLv, mySpalte As Integer
            Dim myDialog As SaveFileDialog

            myLv = 0
            myDateiName = ""
            myZahl = ""
            ' The dialog's default extension, filter, title and suggested name all come from
            ' resource strings, so changing them means editing the resources, not this code.
            myDialog = GetSaveFileDialog(Me)
            SetFileDialogDefaultExt(myDialog, "")
            SetFileDialogFilter(myDialog, LoadResourceString(14032))
            SetFileDialogTitle(myDialog, LoadResourceString(14074))
            SetFileDialogFileName(myDialog, LoadResourceString(7310))

            If ShowCommonDialog(myDialog, Me) = DialogResult.OK Then
                If GetStringLength(GetFileDialogFileName(myDialog)) <> 0 Then
                    myBasisName = GetFileDialogFileName(myDialog)
                    ' ChangeExtension with Nothing drops only the last extension, e.g.
                    ' "C:\x\plan.dat" becomes "C:\x\plan" and "a.b.c" becomes "a.b".
                    myBasisName = Path.ChangeExtension(myBasisName, Nothing)

                    ' The test runs on the uppercased base name, so a base name that already
                    ' contains the suffix is used unchanged instead of getting it twice.
                    If ContainsText(ToUpperText(myBasisName), LoadResourceString(10600)) Then
                        myDateiName = myBasisName
                    Else
                        myDateiName = ConcatStrings(myBasisName, LoadResourceString(10600))
                    End If

                    Using mySW As New StreamWriter(myDateiName)
                        ' The first file starts with a fixed resource line, followed by a header
                        ' line listing the product indices.
                        Dim myZeile As String = LoadResourceString(14116)
                        WriteTextLine(mySW, myZeile)

                        myZahl = ""
                        ' The header label is padded to 8 characters, unlike the 18 used for every
                        ' later label.
                        myZahl = PadRightText(LoadResourceString(14172), 8)
                        myZeile = myZahl
                        ' Appends a separator plus each 1-based index, e.g. _productCount = 3
                        ' yields the label followed by three separator-index pairs; with 0
                        ' products only the label and the closing text remain.
                        For myLv = 1 To _productCount
                            myZeile = JoinThreeStrings(myZeile, LoadResourceString(14192), FormatValue(myLv, LoadResourceString(2254)))
                        Next
                        myZeile = ConcatStrings(myZeile, LoadResourceString(14200))
                        WriteTextLine(mySW, myZeile)

                        myZahl = MakeSpaces(18)
                        myZahl = PadRightText(LoadResourceString(14208), 8)
                        myZeile = myZahl
                        ' A single-value line carrying _columnCount, not one entry per column.
                        myZeile = JoinThreeStrings(myZeile, LoadResourceString(10664), FormatValue(_columnCount, LoadResourceString(2254)))
                        myZeile = ConcatStrings(myZeile, LoadResourceString(6976))
                        WriteTextLine(mySW, myZeile)

                        myZahl = MakeSpaces(18)
                        ' Each vector line has the same layout: an 18-character label, then per
                        ' item 3 blanks and an 8-wide right-aligned field of item prefix plus
                        ' formatted value. For 3 products that is 18 + 3 × 11 = 51 characters
                        ' before the closing text.
                        myZahl = PadRightText(LoadResourceString(14218), 18)
                        myZeile = myZahl
                        For myLv = 1 To _productCount
                            myZahl = MakeSpaces(3)
                            myZeile = ConcatStrings(myZeile, RightAlignText(myZahl, 3))
                            myZahl = MakeSpaces(8)
                            ' Every entry on this line is the constant 0, one per product.
                            myZahl = ConcatStrings(LoadResourceString(5734), FormatValue(0, LoadResourceString(2254)))
                            myZeile = ConcatStrings(myZeile, RightAlignText(myZahl, 8))
                        Next
                        ' Cleanup used on every data line: the regex pattern from resource 14242
                        ' is removed, then ReplaceTextRange with start 1 and count 1 takes out
                        ' only the first item prefix, so the prefix remains only in front of the
                        ' second and later entries, and the regex runs again on the shortened
                        ' text.
                        myZeile = ConcatStrings(myZeile, LoadResourceString(14234))
                        myZeile = RegexReplace(myZeile, LoadResourceString(14242), "")
                        myZeile = ReplaceTextRange(myZeile, LoadResourceString(5734), "", 1, 1, CompareMethod.Binary)
                        myZeile = RegexReplace(myZeile, LoadResourceString(14242), "")
                        WriteTextLine(mySW, myZeile)

                        myZahl = MakeSpaces(18)
                        myZahl = PadRightText(LoadResourceString(14252), 18)
                        myZeile = myZahl
                        ' This line loops over _columnCount, not _productCount, so VectorC must be
                        ' indexable from 1 to _columnCount.
                        For myLv = 1 To _columnCount
                            ' The If(...) coalescing guards against MakeSpaces returning Nothing
                            ' before it is aligned.
                            myZahl = If(MakeSpaces(3), "")
                            myZeile = ConcatStrings(myZeile, RightAlignText(myZahl, 3))
                            myZahl = MakeSpaces(8)
                            myZahl = ConcatStrings(LoadResourceString(5734), FormatValue(VectorC(myLv), LoadResourceString(2254)))
                            myZeile = ConcatStrings(myZeile, RightAlignText(myZahl, 8))
                        Next
                        myZeile = ConcatStrings(myZeile, LoadResourceString(14234))
                        myZeile = RegexReplace(myZeile, LoadResourceString(14242), "")
                        myZeile = ReplaceTextRange(myZeile, LoadResourceString(5734), "", 1, 1, CompareMethod.Binary)
                        myZeile = RegexReplace(myZeile, LoadResourceString(14242), "")
                        WriteTextLine(mySW, myZeile)

                        myZahl = MakeSpaces(18)
                        myZahl = PadRightText(LoadResourceString(14266), 18)
                        myZeile = myZahl
                        For myLv = 1 To _productCount
                            myZahl = MakeSpaces(3)
                            myZeile = ConcatStrings(myZeile, myZahl)
                            myZahl = MakeSpaces(8)
                            ' Values must hold indices 1 to _productCount; an index past its upper
                            ' bound throws and leaves the first file unfinished.
                            myZahl = RightAlignText(ConcatStrings(LoadResourceString(5734), FormatValue(Values(myLv), LoadResourceString(2254))), 8)
                            myZeile = ConcatStrings(myZeile, myZahl)
                        Next
                        myZeile = ConcatStrings(myZeile, LoadResourceString(14234))
                        myZeile = RegexReplace(myZeile, LoadResourceString(14242), "")
                        myZeile = ReplaceTextRange(myZeile, LoadResourceString(5734), "", 1, 1, CompareMethod.Binary)
                        myZeile = RegexReplace(myZeile, LoadResourceString(14242), "")
                        WriteTextLine(mySW, myZeile)

                        myZahl = MakeSpaces(18)
                        myZahl = PadRightText(LoadResourceString(14280), 18)
                        myZeile = myZahl
                        For myLv = 1 To _productCount
                            myZahl = MakeSpaces(3)
                            myZeile = ConcatStrings(myZeile, myZahl)
                            myZahl = MakeSpaces(8)
                            ' Thresholds uses the same 1-based product range as Values.
                            myZahl = RightAlignText(ConcatStrings(LoadResourceString(5734), FormatValue(Thresholds(myLv), LoadResourceString(2254))), 8)
                            myZeile = ConcatStrings(myZeile, myZahl)
                        Next
                        myZeile = ConcatStrings(myZeile, LoadResourceString(14234))
                        myZeile = RegexReplace(myZeile, LoadResourceString(14242), "")
                        myZeile = ReplaceTextRange(myZeile, LoadResourceString(5734), "", 1, 1, CompareMethod.Binary)
                        myZeile = RegexReplace(myZeile, LoadResourceString(14242), "")
                        WriteTextLine(mySW, myZeile)

                        myZahl = MakeSpaces(18)
                        myZahl = PadRightText(LoadResourceString(14294), 18)
                        myZeile = myZahl
                        For myLv = 1 To _productCount
                            myZahl = MakeSpaces(3)
                            myZeile = ConcatStrings(myZeile, myZahl)
                            myZahl = MakeSpaces(8)
                            ' VectorB also uses the 1-based product range.
                            myZahl = RightAlignText(ConcatStrings(LoadResourceString(5734), FormatValue(VectorB(myLv), LoadResourceString(2254))), 8)
                            myZeile = ConcatStrings(myZeile, myZahl)
                        Next
                        myZeile = ConcatStrings(myZeile, LoadResourceString(14234))
                        myZeile = RegexReplace(myZeile, LoadResourceString(14242), "")
                        myZeile = ReplaceTextRange(myZeile, LoadResourceString(5734), "", 1, 1, CompareMethod.Binary)
                        myZeile = RegexReplace(myZeile, LoadResourceString(14242), "")
                        WriteTextLine(mySW, myZeile)

                        myZahl = MakeSpaces(18)
                        myZahl = PadRightText(LoadResourceString(14310), 18)
                        myZeile = myZahl
                        For myLv = 1 To _productCount
                            myZahl = MakeSpaces(3)
                            myZeile = ConcatStrings(myZeile, myZahl)
                            myZahl = MakeSpaces(8)
                            ' A second line of constant zeros, one per product, laid out like the
                            ' vector lines.
                            myZahl = RightAlignText(ConcatStrings(LoadResourceString(5734), FormatValue(0, LoadResourceString(2254))), 8)
                            myZeile = ConcatStrings(myZeile, myZahl)
                        Next
                        myZeile = ConcatStrings(myZeile, LoadResourceString(14234))
                        myZeile = RegexReplace(myZeile, LoadResourceString(14242), "")
                        myZeile = ReplaceTextRange(myZeile, LoadResourceString(5734), "", 1, 1, CompareMethod.Binary)
                        myZeile = RegexReplace(myZeile, LoadResourceString(14242), "")
                        WriteTextLine(mySW, myZeile)

                        myZahl = MakeSpaces(18)
                        ' This label is written on a line of its own and introduces the matrix
                        ' rows that follow.
                        myZahl = PadRightText(LoadResourceString(14326), 18)
                        myZeile = myZahl
                        WriteTextLine(mySW, myZeile)

                        ' One output line per product: 18 blanks, an opening resource text, then
                        ' one 7-wide entry per column, and a closing text; _cellValues is indexed
                        ' (product, column) from 1 in both dimensions.
                        For myLv = 1 To _productCount
                            myZahl = MakeSpaces(18)
                            myZeile = ConcatStrings(myZahl, LoadResourceString(14340))
                            For mySpalte = 1 To _columnCount
                                myZahl = MakeSpaces(7)
                                myZahl = RightAlignText(ConcatStrings(LoadResourceString(5734), FormatValue(_cellValues(myLv, mySpalte), LoadResourceString(2254))), 7)
                                myZeile = ConcatStrings(myZeile, myZahl)
                            Next
                            myZeile = ConcatStrings(myZeile, LoadResourceString(14346))
                            ' The same prefix cleanup as on the vector lines, so each matrix row
                            ' drops the prefix only before its first value.
                            myZeile = RegexReplace(myZeile, LoadResourceString(14242), "")
                            myZeile = ReplaceTextRange(myZeile, LoadResourceString(5734), "", 1, 1, CompareMethod.Binary)
                            myZeile = RegexReplace(myZeile, LoadResourceString(14242), "")
                            WriteTextLine(mySW, myZeile)
                        Next

                        ' The data file ends with the same closing text used at the end of each
                        ' vector line.
                        myZeile = LoadResourceString(14234)
                        WriteTextLine(mySW, myZeile)
                    End Using

                    ' The second file gets its own suffix, with the same already-contains test
                    ' against the uppercased base name.
                    If ContainsText(ToUpperText(myBasisName), LoadResourceString(10876)) Then
                        myDateiName = myBasisName
                    Else
                        myDateiName = ConcatStrings(myBasisName, LoadResourceString(10876))
                    End If

                    ' Only fixed resource lines are written here; resource 2248 is repeated
                    ' between groups of lines, and the last line reuses the closing text of the
                    ' first header line.
                    Using mySW2 As New StreamWriter(myDateiName)
                        WriteTextLine(mySW2, LoadResourceString(14352))
                        WriteTextLine(mySW2, LoadResourceString(2248))
                        WriteTextLine(mySW2, LoadResourceString(14442))
                        WriteTextLine(mySW2, LoadResourceString(14486))
                        WriteTextLine(mySW2, LoadResourceString(14514))
                        WriteTextLine(mySW2, LoadResourceString(14614))
                        WriteTextLine(mySW2, LoadResourceString(14698))
                        WriteTextLine(mySW2, LoadResourceString(14796))
                        WriteTextLine(mySW2, LoadResourceString(14888))
                        WriteTextLine(mySW2, LoadResourceString(14982))
                        WriteTextLine(mySW2, LoadResourceString(15100))
                        WriteTextLine(mySW2, LoadResourceString(2248))
                        WriteTextLine(mySW2, LoadResourceString(15192))
                        WriteTextLine(mySW2, LoadResourceString(15296))
                        WriteTextLine(mySW2, LoadResourceString(15390))
                        WriteTextLine(mySW2, LoadResourceString(2248))
                        WriteTextLine(mySW2, LoadResourceString(15488))
                        WriteTextLine(mySW2, LoadResourceString(15718))
                        WriteTextLine(mySW2, LoadResourceString(2248))
                        WriteTextLine(mySW2, LoadResourceString(15754))
                        WriteTextLine(mySW2, LoadResourceString(15782))
                        WriteTextLine(mySW2, LoadResourceString(15844))
                        WriteTextLine(mySW2, LoadResourceString(2248))
                        WriteTextLine(mySW2, LoadResourceString(15928))
                        WriteTextLine(mySW2, LoadResourceString(15970))
                        WriteTextLine(mySW2, LoadResourceString(2248))
                        WriteTextLine(mySW2, LoadResourceString(16128))
                        WriteTextLine(mySW2, LoadResourceString(16168))
                        WriteTextLine(mySW2, LoadResourceString(2248))
                        WriteTextLine(mySW2, LoadResourceString(15782))
                        WriteTextLine(mySW2, LoadResourceString(16208))
                        WriteTextLine(mySW2, LoadResourceString(14200))
                    End Using

                    Call ContainsText(ToUpperText(myBasisName), LoadResourceString(10876))
                    ' The message is built from resource text, the base name twice and the first
                    ' file's suffix.
                    ShowMessage(JoinStringArray(New String() {LoadResourceString(16264), myBasisName, LoadResourceString(14000), myBasisName, LoadResourceString(10600)}), MsgBoxStyle.OkOnly, GetFormText(Me))
                End If
            End If

        End Sub

    End Class
End Namespace
