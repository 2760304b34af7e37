' Loads a delimited text file into the form's numeric arrays and then rebuilds the grids and flow
' diagram from them. Lesen resets state, presets two tables with placeholder values and clears six
' grids. It then reads a version line and a header line that sets the delimiter, table count,
' per-table column counts and row count. Fixed-order blocks of rows follow, each sized by those
' header counts, so the blocks must be read in exactly this order. Any exception while reading
' shows a localized error message instead of propagating.
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class ExportForm
    Inherits Form

    ''' <summary>
    ''' Datei is untyped and is turned into a path with ToString. The reader and AllesInit run
    ''' before the Try, so a missing file or a failure there is not handled by the Catch below.
    ''' </summary>
    Public Sub Lesen(Datei)
        Dim fkopf As Integer
        Dim Zeile() As String
        ReDim Zeile(10)
        Dim sr As IO.StreamReader
        sr = New IO.StreamReader(Datei.ToString)
        Dim i As Integer
        i = 0
        Call AllesInit()

        Try
            ' Only rows 1 to _lastHeight are overwritten later. Rows above that, up to 24, keep
            ' 999 in all six columns.
            For Sp As Integer = 1 To 6
                For z As Integer = 1 To 24
                    _floatTable7(Sp, z) = 999
                Next z
            Next Sp

            ' Rows above _lastHeight keep 99999 in both rows of this table.
            For Tbl As Integer = 1 To 2
                For z As Integer = 1 To 24
                    _floatTable4(Tbl, z) = 99999
                Next z
            Next Tbl

            ' ClearFlags.Content empties cell contents but keeps the grid layout and styles. This
            ' leaves the grids empty if reading fails.
            Daten0.Clear(ClearFlags.Content)
            Daten1.Clear(ClearFlags.Content)
            Daten2.Clear(ClearFlags.Content)
            Konstanten0.Clear(ClearFlags.Content)
            Konstanten1.Clear(ClearFlags.Content)
            Konstanten2.Clear(ClearFlags.Content)

            fkopf = FreeFile()

            ' The first line must convert to Single, or control jumps to the Catch.
            Dim Version As Single = CSng(sr.ReadLine)

            'Trennzeichen aus der Kopfzeile bestimmen
            Dim Kopf As String = sr.ReadLine
            ' Delimiter detection: the header is searched for localized string 6976. If it is not
            ' found, string 5522 is used. The choice is stored in the shared
            ' Geometry.UiDefaults.delimiter, so it stays in effect for any later code that splits
            ' or joins with it.
            If InStr(Kopf, GetLocalizedString(6976)) > 0 Then
                Geometry.UiDefaults.delimiter = GetLocalizedString(6976)
            Else
                Geometry.UiDefaults.delimiter = GetLocalizedString(5522)
            End If
            Zeile = Split(Kopf, Geometry.UiDefaults.delimiter)

            ' Header fields in order: table count, columns of table 1, columns of table 2, row
            ' count, flag. For example, a header of 2, 2, 3, 10 gives _columnSum = 5.
            _choiceIndex = CInt(Zeile(0))
            _bounds(1) = CInt(Zeile(1))
            _bounds(2) = CInt(Zeile(2))
            _lastHeight = CInt(Zeile(3))
            _isDragging = CBool(Zeile(4))
            _columnSum = _bounds(1) + _bounds(2)

            ' First block: one line per row of each table, with three leading values and then one
            ' value per column. Only Tbl 1 and 2 have branches, and each column count must be 1 to
            ' 3. Any other value reads no line and shifts every later block.
            For Tbl As Integer = 1 To _choiceIndex
                If Tbl = 1 Then
                    For z As Integer = 1 To _lastHeight
                        Select Case _bounds(1)
                            Case 1
                                ' A line with too few fields, or reading past the end of the file,
                                ' raises an exception that lands in the Catch. Arrays filled so
                                ' far keep their values.
                                Zeile = Split(sr.ReadLine, Geometry.UiDefaults.delimiter)
                                _floatTable3(Tbl, z) = CSng(TextToDouble(Zeile(0)))
                                _floatTable1(Tbl, z) = CSng(TextToDouble(Zeile(1)))
                                _floatTable2(Tbl, z) = CSng(TextToDouble(Zeile(2)))
                                _cubeValues1(Tbl, 1, z) = CSng(TextToDouble(Zeile(3)))
                            Case 2
                                Zeile = Split(sr.ReadLine, Geometry.UiDefaults.delimiter)
                                _floatTable3(Tbl, z) = CSng(TextToDouble(Zeile(0)))
                                _floatTable1(Tbl, z) = CSng(TextToDouble(Zeile(1)))
                                _floatTable2(Tbl, z) = CSng(TextToDouble(Zeile(2)))
                                _cubeValues1(Tbl, 1, z) = CSng(TextToDouble(Zeile(3)))
                                _cubeValues1(Tbl, 2, z) = CSng(TextToDouble(Zeile(4)))
                            Case 3
                                Zeile = Split(sr.ReadLine, Geometry.UiDefaults.delimiter)
                                _floatTable3(Tbl, z) = CSng(TextToDouble(Zeile(0)))
                                _floatTable1(Tbl, z) = CSng(TextToDouble(Zeile(1)))
                                _floatTable2(Tbl, z) = CSng(TextToDouble(Zeile(2)))
                                _cubeValues1(Tbl, 1, z) = CSng(TextToDouble(Zeile(3)))
                                _cubeValues1(Tbl, 2, z) = CSng(TextToDouble(Zeile(4)))
                                _cubeValues1(Tbl, 3, z) = CSng(TextToDouble(Zeile(5)))
                        End Select
                    Next z
                ElseIf Tbl = 2 Then
                    For z As Integer = 1 To _lastHeight
                        Select Case _bounds(2)
                            Case 1
                                Zeile = Split(sr.ReadLine, Geometry.UiDefaults.delimiter)
                                _floatTable3(Tbl, z) = CSng(TextToDouble(Zeile(0)))
                                _floatTable1(Tbl, z) = CSng(TextToDouble(Zeile(1)))
                                _floatTable2(Tbl, z) = CSng(TextToDouble(Zeile(2)))
                                ' Table 2 columns are stored after table 1's in the same index
                                ' range. With _bounds(1) = 2 and _bounds(2) = 3, table 2's values
                                ' go to indexes 3, 4 and 5, so _cubeValues1 spans 1 to _columnSum.
                                _cubeValues1(Tbl, _bounds(1) + 1, z) = CSng(TextToDouble(Zeile(3)))
                            Case 2
                                Zeile = Split(sr.ReadLine, Geometry.UiDefaults.delimiter)
                                _floatTable3(Tbl, z) = CSng(TextToDouble(Zeile(0)))
                                _floatTable1(Tbl, z) = CSng(TextToDouble(Zeile(1)))
                                _floatTable2(Tbl, z) = CSng(TextToDouble(Zeile(2)))
                                _cubeValues1(Tbl, _bounds(1) + 1, z) = CSng(TextToDouble(Zeile(3)))
                                _cubeValues1(Tbl, _bounds(1) + 2, z) = CSng(TextToDouble(Zeile(4)))
                            Case 3
                                Zeile = Split(sr.ReadLine, Geometry.UiDefaults.delimiter)
                                _floatTable3(Tbl, z) = CSng(TextToDouble(Zeile(0)))
                                _floatTable1(Tbl, z) = CSng(TextToDouble(Zeile(1)))
                                _floatTable2(Tbl, z) = CSng(TextToDouble(Zeile(2)))
                                _cubeValues1(Tbl, _bounds(1) + 1, z) = CSng(TextToDouble(Zeile(3)))
                                _cubeValues1(Tbl, _bounds(1) + 2, z) = CSng(TextToDouble(Zeile(4)))
                                _cubeValues1(Tbl, _bounds(1) + 3, z) = CSng(TextToDouble(Zeile(5)))
                        End Select
                    Next z
                End If
            Next Tbl

            ' Second block has the same layout and order as the first, but each line holds only
            ' the per-column values, with no leading fields.
            For Tbl As Integer = 1 To _choiceIndex
                If Tbl = 1 Then
                    For z As Integer = 1 To _lastHeight
                        Select Case _bounds(1)
                            Case 1
                                Zeile = Split(sr.ReadLine, Geometry.UiDefaults.delimiter)
                                _cubeValues2(Tbl, 1, z) = CSng(TextToDouble(Zeile(0)))
                            Case 2
                                Zeile = Split(sr.ReadLine, Geometry.UiDefaults.delimiter)
                                _cubeValues2(Tbl, 1, z) = CSng(TextToDouble(Zeile(0)))
                                _cubeValues2(Tbl, 2, z) = CSng(TextToDouble(Zeile(1)))
                            Case 3
                                Zeile = Split(sr.ReadLine, Geometry.UiDefaults.delimiter)
                                _cubeValues2(Tbl, 1, z) = CSng(TextToDouble(Zeile(0)))
                                _cubeValues2(Tbl, 2, z) = CSng(TextToDouble(Zeile(1)))
                                _cubeValues2(Tbl, 3, z) = CSng(TextToDouble(Zeile(2)))
                        End Select
                    Next z
                ElseIf Tbl = 2 Then
                    For z As Integer = 1 To _lastHeight
                        Select Case _bounds(2)
                            Case 1
                                Zeile = Split(sr.ReadLine, Geometry.UiDefaults.delimiter)
                                ' Same offset as above, so table 2 follows table 1 in
                                ' _cubeValues2.
                                _cubeValues2(Tbl, _bounds(1) + 1, z) = CSng(TextToDouble(Zeile(0)))
                            Case 2
                                Zeile = Split(sr.ReadLine, Geometry.UiDefaults.delimiter)
                                _cubeValues2(Tbl, _bounds(1) + 1, z) = CSng(TextToDouble(Zeile(0)))
                                _cubeValues2(Tbl, _bounds(1) + 2, z) = CSng(TextToDouble(Zeile(1)))
                            Case 3
                                Zeile = Split(sr.ReadLine, Geometry.UiDefaults.delimiter)
                                _cubeValues2(Tbl, _bounds(1) + 1, z) = CSng(TextToDouble(Zeile(0)))
                                _cubeValues2(Tbl, _bounds(1) + 2, z) = CSng(TextToDouble(Zeile(1)))
                                _cubeValues2(Tbl, _bounds(1) + 3, z) = CSng(TextToDouble(Zeile(2)))
                        End Select
                    Next z
                End If
            Next Tbl

            ' Third block: one line per row with eight values. The first two go to _floatTable4
            ' and the next six to _floatTable7, replacing the placeholders preset above.
            For z As Integer = 1 To _lastHeight
                Zeile = Split(sr.ReadLine, Geometry.UiDefaults.delimiter)
                _floatTable4(1, z) = CSng(TextToDouble(Zeile(0)))
                _floatTable4(2, z) = CSng(TextToDouble(Zeile(1)))
                _floatTable7(1, z) = CSng(TextToDouble(Zeile(2)))
                _floatTable7(2, z) = CSng(TextToDouble(Zeile(3)))
                _floatTable7(3, z) = CSng(TextToDouble(Zeile(4)))
                _floatTable7(4, z) = CSng(TextToDouble(Zeile(5)))
                _floatTable7(5, z) = CSng(TextToDouble(Zeile(6)))
                _floatTable7(6, z) = CSng(TextToDouble(Zeile(7)))
            Next z

            ' Fourth block: each table reads _columnSum lines, not just its own column count. For
            ' example, two tables with _columnSum = 5 consume 10 lines of five values each.
            For Tbl As Integer = 1 To _choiceIndex
                For Sp As Integer = 1 To _columnSum
                    Zeile = Split(sr.ReadLine, Geometry.UiDefaults.delimiter)
                    _floatTable5(Tbl, Sp) = CSng(TextToDouble(Zeile(0)))
                    _floatTable6(Tbl, Sp) = CSng(TextToDouble(Zeile(1)))
                    _floatTable9(Tbl, Sp) = CSng(TextToDouble(Zeile(2)))
                    _floatTable10(Tbl, Sp) = CSng(TextToDouble(Zeile(3)))
                    _floatTable8(Tbl, Sp) = CSng(TextToDouble(Zeile(4)))
                Next Sp
            Next Tbl

            ' A single line of two values.
            Zeile = Split(sr.ReadLine, Geometry.UiDefaults.delimiter)
            _floatVector(1) = CSng(TextToDouble(Zeile(0)))
            _floatVector(2) = CSng(TextToDouble(Zeile(1)))

            ' Last block: six lines of six values each, filling the 6×6 _floatTable11 row by row.
            For Sp As Integer = 1 To 6
                Zeile = Split(sr.ReadLine, Geometry.UiDefaults.delimiter)
                _floatTable11(Sp, 1) = CSng(TextToDouble(Zeile(0)))
                _floatTable11(Sp, 2) = CSng(TextToDouble(Zeile(1)))
                _floatTable11(Sp, 3) = CSng(TextToDouble(Zeile(2)))
                _floatTable11(Sp, 4) = CSng(TextToDouble(Zeile(3)))
                _floatTable11(Sp, 5) = CSng(TextToDouble(Zeile(4)))
                _floatTable11(Sp, 6) = CSng(TextToDouble(Zeile(5)))
            Next Sp

            ' The header counts are echoed into the text boxes. Format without a pattern gives the
            ' plain number text.
            PerBox.Text = Format(_lastHeight)
            ProdBox.Text = Format(_bounds(1))
            ProdBox2.Text = Format(_bounds(2))
            ' The lists are emptied so that the rebuild below starts from zero rows.
            List1.Rows.Count = 0
            List20.Rows.Count = 0
            List21.Rows.Count = 0

            ' The rebuild runs only when every block was read. The diagram comes first, then the
            ' data, then column autosizing, which is invoked like an event handler with Nothing
            ' arguments.
            Call BuildFlowDiagram()
            Call DatenAufbau()
            Call AutoSizeColumns(Nothing, Nothing)
        Catch ex As Exception
            ' After an error, the grids stay cleared and the arrays may hold a mix of new and
            ' preset values. This is because the rebuild calls above are skipped.
            MsgBox(GetLocalizedString(6998), MsgBoxStyle.Critical, Me.Text)
        End Try

        FileClose(fkopf)
        ' Closing runs after both a successful load and a handled error. It does not run if an
        ' exception occurred before the Try.
        sr.Close()
    End Sub

End Class
End Namespace
