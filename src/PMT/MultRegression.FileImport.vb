' Loads a regression data set from a file the user picks and fills the y vector (`_yValues`), the
' observation matrix (`_dataMatrix`) and its copy (`_coefficientMatrix`). The chosen path is
' stored in `Geometry.UiDefaults.NullValue`, and which resource string it contains picks one of
' three layouts. The first is rows of y followed by predictors. The second is rows of y only. The
' third is a header line with row and predictor counts, followed by that many rows. Every path,
' including the error paths, ends at `FormatResult` (grid and chart refresh) or at `CloseFile`,
' and the `Finally` block closes the reader in all cases.
Namespace PMT
    Partial Public Class MultRegression
        Inherits Form

        Private Sub ImportFile(ByVal sender As Object, ByVal e As EventArgs) Handles OeffnenToolStripMenuItem.Click
            Dim ProzessNow, ProzessLast As Long
            Dim tmpstring As String
            Dim temp As String()
            Dim oldDelimiter As String
            Dim fileDialog As OpenFileDialog
            Dim fileReader As System.IO.StreamReader

            ' `Split` replaces this array on every line read, so its initial size of 52 slots only
            ' matters if no line is ever split.
            temp = New String(51) {}
            fileDialog = OpenFileDialog1
            ' The third layout overwrites the shared delimiter while parsing, so the old value is
            ' kept here and written back on every exit from that branch, including the error
            ' exits.
            oldDelimiter = CStr(Geometry.UiDefaults.delimiter)
            fileDialog.DefaultExt = CStr(GetResourceObject(200716))
            fileDialog.Filter = CStr(GetResourceObject(200726))
            fileDialog.Title = Localization.SharedState.FileFilter
            If Geometry.UiDefaults.LastFileName = "" Then
                fileDialog.FileName = ""
            Else
                fileDialog.FileName = Geometry.UiDefaults.LastFileName
            End If
            ' A cancelled dialog leaves `_isCalculating` and all existing data untouched.
            If fileDialog.ShowDialog(Me) <> DialogResult.OK Then
                Exit Sub
            End If
            If Len(fileDialog.FileName) = 0 Then
                _isCalculating = False
                Exit Sub
            End If

            _fileName = fileDialog.FileName
            ' The file name is parked in `NullValue`, and the branch tests below read it from
            ' there rather than from `_fileName`.
            Geometry.UiDefaults.NullValue = _fileName
            Me.Text = Geometry.UiDefaults.EmptyValue & CStr(GetResourceObject(2414)) & Geometry.UiDefaults.NullValue
            _isCalculating = True
            ClearMatrices()
            ClearMatrices()
            ' Grid redraw is suspended until one of the `EndUpdate` calls at the `CloseFile` exits
            ' or in the `FormatResult` block.
            Ergeb.BeginUpdate()
            Ergeb.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            ComboBox1.Items.Clear()
            ' The reader is opened before the `Try`, and only the `Finally` at the end closes it,
            ' on every path after this point.
            fileReader = New System.IO.StreamReader(_fileName)
            Try
            Ergeb.Rows.Count = 1

            ' First layout: each line holds y in its first field and the predictors in the
            ' following fields, with no header.
            If Geometry.UiDefaults.NullValue.Contains(CStr(GetResourceObject(200888))) Then
                Ergeb.Clear()
                Array.Clear(_dataMatrix, 0, _dataMatrix.Length)
                Array.Clear(_coefficientMatrix, 0, _coefficientMatrix.Length)
                ProzessNow = 0
                While Not fileReader.EndOfStream
                    tmpstring = fileReader.ReadLine()
                    tmpstring = Trim(tmpstring)
                    ' Two different resource strings are both turned into the string from resource
                    ' 6976 before splitting.
                    tmpstring = tmpstring.Replace(CStr(GetResourceObject(2248)), CStr(GetResourceObject(6976)))
                    tmpstring = tmpstring.Replace(CStr(GetResourceObject(5522)), CStr(GetResourceObject(6976)))
                    ' Loops until `Contains` is false, so the line holds no occurrence of that
                    ' string at all when it is split.
                    While tmpstring.Contains(CStr(GetResourceObject(201216)))
                        tmpstring = tmpstring.Replace(CStr(GetResourceObject(201216)), CStr(GetResourceObject(6976)))
                    End While
                    temp = Split(tmpstring, Geometry.UiDefaults.delimiter)
                    ' `PredictorCount` is the field count including y, and it is taken from each
                    ' line in turn, so after the loop it reflects the last line read.
                    PredictorCount = temp.Length
                    ProzessNow += 1
                    ' A non-numeric y shows the line number and text, then jumps to
                    ' `FormatResult`, which skips the row count, text boxes and copy steps below;
                    ' rows already read stay in the arrays.
                    If Not IsNumeric(temp(0)) Then
                        MsgBox(CStr(GetResourceObject(201032)) & Str(ProzessNow) & CStr(GetResourceObject(201112)) & tmpstring & CStr(GetResourceObject(201162)), MsgBoxStyle.Information, Me.Text)
                        GoTo FormatResult
                    End If
                    ' Depending on `DefaultValue`, one resource string is rewritten into the other
                    ' in the field, so that the text is in the form that `CSng` below is expected
                    ' to accept.
                    If Geometry.UiDefaults.DefaultValue = CStr(GetResourceObject(7844)) Then
                        temp(0) = Replace(temp(0), CStr(GetResourceObject(5734)), CStr(GetResourceObject(7844)))
                    End If
                    If Geometry.UiDefaults.DefaultValue = CStr(GetResourceObject(5734)) Then
                        temp(0) = Replace(temp(0), CStr(GetResourceObject(7844)), CStr(GetResourceObject(5734)))
                    End If
                    ' `_yValues` is filled from index 1, so file line n goes to index n.
                    _yValues(ProzessNow) = CSng(temp(0))
                    For ProzessLast = 1 To PredictorCount - 1
                        If Not IsNumeric(temp(ProzessLast)) Then
                            MsgBox(CStr(GetResourceObject(201032)) & Str(ProzessNow) & CStr(GetResourceObject(201112)) & tmpstring & CStr(GetResourceObject(201162)), MsgBoxStyle.Information, Me.Text)
                            GoTo FormatResult
                        End If
                        If Geometry.UiDefaults.DefaultValue = CStr(GetResourceObject(7844)) Then
                            temp(ProzessLast) = Replace(temp(ProzessLast), CStr(GetResourceObject(5734)), CStr(GetResourceObject(7844)))
                        End If
                        If Geometry.UiDefaults.DefaultValue = CStr(GetResourceObject(5734)) Then
                            temp(ProzessLast) = Replace(temp(ProzessLast), CStr(GetResourceObject(7844)), CStr(GetResourceObject(5734)))
                        End If
                        ' Column 1 is forced to 1.0 for every row, and field k goes to column k+1.
                        ' For example, a line split into 3, 5 and 7 gives y = 3 and columns 1..3 =
                        ' 1, 5, 7, with `PredictorCount` = 3.
                        _dataMatrix(ProzessNow, 1) = 1.0
                        _dataMatrix(ProzessNow, ProzessLast + 1) = CSng(temp(ProzessLast))
                    Next
                End While
                _rowCount = CInt(ProzessNow)
                TbBeobachtungen.Text = Format(_rowCount, CStr(GetResourceObject(2254)))
                TbUnabVariablen.Text = Format(PredictorCount, CStr(GetResourceObject(2254)))
                ' Columns 0 through `PredictorCount` cover every column written above, since the
                ' highest written column is `PredictorCount`.
                For ProzessNow = 1 To _rowCount
                    For ProzessLast = 0 To PredictorCount
                        _coefficientMatrix(ProzessNow, ProzessLast) = _dataMatrix(ProzessNow, ProzessLast)
                    Next
                Next

            ElseIf Geometry.UiDefaults.NullValue.Contains(CStr(GetResourceObject(200900))) Then
                Ergeb.Clear()
                Array.Clear(_dataMatrix, 0, _dataMatrix.Length)
                Array.Clear(_coefficientMatrix, 0, _coefficientMatrix.Length)
                ProzessNow = 0
                While Not fileReader.EndOfStream
                    tmpstring = fileReader.ReadLine()
                    tmpstring = Trim(tmpstring)
                    tmpstring = tmpstring.Replace(CStr(GetResourceObject(2248)), CStr(GetResourceObject(6976)))
                    tmpstring = tmpstring.Replace(CStr(GetResourceObject(5522)), CStr(GetResourceObject(6976)))
                    While tmpstring.Contains(CStr(GetResourceObject(201216)))
                        tmpstring = tmpstring.Replace(CStr(GetResourceObject(201216)), CStr(GetResourceObject(6976)))
                    End While
                    temp = Split(tmpstring, Geometry.UiDefaults.delimiter)
                    ProzessNow += 1
                    If Not IsNumeric(temp(0)) Then
                        MsgBox(CStr(GetResourceObject(201032)) & Str(ProzessNow) & CStr(GetResourceObject(201112)) & tmpstring & CStr(GetResourceObject(201162)), MsgBoxStyle.Information, Me.Text)
                        GoTo FormatResult
                    End If
                    If Geometry.UiDefaults.DefaultValue = CStr(GetResourceObject(7844)) Then
                        temp(0) = Replace(temp(0), CStr(GetResourceObject(5734)), CStr(GetResourceObject(7844)))
                    End If
                    If Geometry.UiDefaults.DefaultValue = CStr(GetResourceObject(5734)) Then
                        temp(0) = Replace(temp(0), CStr(GetResourceObject(7844)), CStr(GetResourceObject(5734)))
                    End If
                    _yValues(ProzessNow) = CSng(temp(0))
                End While
                _rowCount = CInt(ProzessNow)
                TbBeobachtungen.Text = Format(_rowCount, CStr(GetResourceObject(2254)))
                TbUnabVariablen.Text = Format(PredictorCount, CStr(GetResourceObject(2254)))
                For ProzessNow = 1 To _rowCount
                    For ProzessLast = 0 To PredictorCount
                        _coefficientMatrix(ProzessNow, ProzessLast) = _dataMatrix(ProzessNow, ProzessLast)
                    Next
                Next

            Else
                ' Third layout: the first line is a header whose first two fields are the row
                ' count and the predictor count.
                tmpstring = ""
                Try
                    tmpstring = fileReader.ReadLine()
                    ' The delimiter is chosen from the header alone: if the header contains the
                    ' resource 6976 string, that string is used, otherwise the resource 5522
                    ' string is used for the whole file.
                    If InStr(tmpstring, CStr(GetResourceObject(6976))) > 0 Then
                        Geometry.UiDefaults.delimiter = CStr(GetResourceObject(6976))
                    Else
                        Geometry.UiDefaults.delimiter = CStr(GetResourceObject(5522))
                    End If
                    temp = Split(tmpstring, Geometry.UiDefaults.delimiter)
                    _rowCount = CInt(temp(0))
                    PredictorCount = CInt(temp(1))
                    TbBeobachtungen.Text = Format(_rowCount, CStr(GetResourceObject(2254)))
                    TbUnabVariablen.Text = Format(PredictorCount, CStr(GetResourceObject(2254)))
                Catch ex As Exception
                    MsgBox(CStr(GetResourceObject(200912)), MsgBoxStyle.Critical, Me.Text)
                    Geometry.UiDefaults.delimiter = oldDelimiter
                    GoTo FormatResult
                End Try
                ComboBox1.Visible = False
                ' Counts above 2000 rows or 50 predictors are refused before any data row is read;
                ' these bounds match the 1..2000 by 0..50 copy loop at the end.
                If _rowCount > 2000 Then
                    MsgBox(CStr(GetResourceObject(200658)) & Format(2000, CStr(GetResourceObject(2254))), MsgBoxStyle.Critical, Me.Text)
                    Geometry.UiDefaults.delimiter = oldDelimiter
                    Ergeb.EndUpdate()
                    ' Jumping to `CloseFile` skips the grid and chart refresh, so `EndUpdate` is
                    ' called here instead.
                    GoTo CloseFile
                End If
                If PredictorCount > 50 Then
                    MsgBox(CStr(GetResourceObject(200970)) & Format(50, CStr(GetResourceObject(2254))), MsgBoxStyle.Critical, Me.Text)
                    Geometry.UiDefaults.delimiter = oldDelimiter
                    Ergeb.EndUpdate()
                    GoTo CloseFile
                End If
                ' `_columnIndexes(0)` ends up holding the text length, as measured by
                ' `ComputeSpanLength`, of the first row's y value after a round trip through
                ' `CSng`.
                Array.Clear(_columnIndexes, 0, _columnIndexes.Length)
                Try
                    For ProzessNow = 1 To _rowCount
                        If Not fileReader.EndOfStream Then
                            tmpstring = fileReader.ReadLine()
                            If Geometry.UiDefaults.delimiter = CStr(GetResourceObject(5522)) Then
                                Try
                                    tmpstring = Replace(tmpstring, CStr(GetResourceObject(5522)), "")
                                Catch ex As Exception
                                End Try
                            End If
                            temp = Split(tmpstring, Geometry.UiDefaults.delimiter)
                            If IsNumeric(temp(0)) Then
                                If Geometry.UiDefaults.DefaultValue = CStr(GetResourceObject(7844)) Then
                                    temp(0) = Replace(temp(0), CStr(GetResourceObject(5734)), CStr(GetResourceObject(7844)))
                                End If
                                If Geometry.UiDefaults.DefaultValue = CStr(GetResourceObject(5734)) Then
                                    temp(0) = Replace(temp(0), CStr(GetResourceObject(7844)), CStr(GetResourceObject(5734)))
                                End If
                                ' Unlike the other layouts, values here are converted with `CDbl`.
                                _yValues(ProzessNow) = CDbl(temp(0))
                                If ProzessNow = 1 Then
                                    Dim LengthOfThis As Integer = ComputeSpanLength(CStr(CSng(temp(0))))
                                    If _columnIndexes(0) < LengthOfThis Then
                                        _columnIndexes(0) = LengthOfThis
                                    End If
                                End If
                            Else
                                MsgBox(CStr(GetResourceObject(201032)) & Str(ProzessNow) & CStr(GetResourceObject(201112)) & tmpstring & CStr(GetResourceObject(201162)), MsgBoxStyle.Information, Me.Text)
                                ProzessNow -= 1
                                Geometry.UiDefaults.delimiter = oldDelimiter
                                GoTo FormatResult
                            End If
                            Try
                                ' Predictor k goes to column k, so column 1 is data here and no
                                ' constant 1.0 column is written, unlike the first layout.
                                For ProzessLast = 1 To PredictorCount
                                    ' If a row has fewer than PredictorCount+1 fields, indexing
                                    ' throws. The inner Catch then shows a message and goes to
                                    ' FormatResult.
                                    If IsNumeric(temp(ProzessLast)) Then
                                        If Geometry.UiDefaults.DefaultValue = CStr(GetResourceObject(7844)) Then
                                            temp(ProzessLast) = Replace(temp(ProzessLast), CStr(GetResourceObject(5734)), CStr(GetResourceObject(7844)))
                                        End If
                                        If Geometry.UiDefaults.DefaultValue = CStr(GetResourceObject(5734)) Then
                                            temp(ProzessLast) = Replace(temp(ProzessLast), CStr(GetResourceObject(7844)), CStr(GetResourceObject(5734)))
                                        End If
                                        _dataMatrix(ProzessNow, ProzessLast) = CDbl(temp(ProzessLast))
                                    ElseIf temp(ProzessLast) = "" Then
                                        _dataMatrix(ProzessNow, ProzessLast) = 0.0
                                    Else
                                        MsgBox(CStr(GetResourceObject(201032)) & Str(ProzessNow) & CStr(GetResourceObject(201112)) & tmpstring & CStr(GetResourceObject(201162)), MsgBoxStyle.Information, Me.Text)
                                        ProzessNow -= 1
                                        Geometry.UiDefaults.delimiter = oldDelimiter
                                        GoTo FormatResult
                                    End If
                                Next
                            Catch ex As Exception
                                MsgBox(CStr(GetResourceObject(200912)), MsgBoxStyle.Information, Me.Text)
                                Geometry.UiDefaults.delimiter = oldDelimiter
                                GoTo FormatResult
                            End Try
                        Else
                            ' The file ended before the header's row count was reached, so the
                            ' count shrinks to the rows actually read. For example, with a header
                            ' of 10 and 7 data lines, the check fails at row 8, and `_rowCount`
                            ' becomes 7.
                            ProzessNow -= 1
                            _rowCount = CInt(ProzessNow)
                            ' FormatGridColumns reads the row count back from this box.
                            TbBeobachtungen.Text = CStr(_rowCount)
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try
                Geometry.UiDefaults.delimiter = oldDelimiter
                ' The whole 2000 by 51 block is copied regardless of `_rowCount`, so cells beyond
                ' the data carry whatever `_dataMatrix` holds there.
                For ProzessNow = 1 To 2000
                    For ProzessLast = 0 To 50
                        _coefficientMatrix(ProzessNow, ProzessLast) = _dataMatrix(ProzessNow, ProzessLast)
                    Next
                Next
            End If

' Reached after a normal load and after the data-error exits, so the grid is formatted and the
' result view reset even when the load stopped partway.
FormatResult:
            FormatGridColumns()
            ResizeColumnsToFit(Nothing, Nothing)
            bild0()
            ' The image index and offset go back to 0 so that the view starts from the first image
            ' for the new data.
            _imageIndex = 0
            _imageOffset = 0
            LabCoordInfo.Visible = False
            ErgebnisReset()
            Ergeb.EndUpdate()
            Button1.Text = Localization.SharedState.CalculateButtonText
            TabControl1.SelectedIndex = 0
' Target for the limit errors; from here only the `Finally` block runs.
CloseFile:
            Finally
            ' Runs on every exit from the `Try`, including the `GoTo` jumps to either label.
            fileReader.Close()
            End Try
        End Sub
    End Class
End Namespace
