' Writes the export form's calculation tables to a delimited text file. Speichern first calls
' DatenUebernahme, then opens the target file and writes a short header followed by six blocks in
' a fixed order. The blocks are: per-row values from _floatTable1–3 with a variable number of
' _cubeValues1 columns; per-row _cubeValues2 columns; per-row _floatTable4 and _floatTable7
' values; per-(choice, column) values from _floatTable5, 6, 9, 10 and 8; the two-element
' _floatVector; and a 6×6 block of _floatTable11. Each value becomes text through a late-bound
' call of the member named by GetLocalizedString(25878), with the shared
' Helpers.FlexGridHelpers.Culture as its argument. The header values _choiceIndex, _bounds and
' _lastHeight set how many records and fields each block gets, so the header and the body are both
' written from the same field state.
Namespace PMT
    Partial Public Class ExportForm
        Inherits Form

#Region "Export"
        ''' <summary>
        ''' Writes the whole export to the path Datei. Fields are separated by
        ''' Geometry.UiDefaults.delimiter and records end with GetLocalizedString(2424). Example
        ''' with _choiceIndex = 2, _lastHeight = 10, _bounds(1) = 2, _bounds(2) = 1 and _columnSum =
        ''' 4: two header records; 20 records in the _cubeValues1 block (10 of five fields, 10 of
        ''' four); 20 in the _cubeValues2 block (10 of two fields, 10 of one); 10 of eight fields; 8
        ''' of five fields; one of two fields; and six of six fields. That is 67 records in all.
        ''' </summary>
        Public Sub Speichern(Datei As String)

            ' File number obtained from FreeFile, kept as Object and converted with CInt at every
            ' FileOpen, Print and FileClose call.
            Dim hndFile As Object
            Dim strLine As String
            ' Written as the very first record. It is set to 7 before anything is printed, so CStr
            ' produces "7".
            Dim Spalte As Single
            Dim ie As Integer
            Dim i As Integer
            Dim l As Integer
            ' One-element argument list for each late-bound call. It is rebuilt before every call
            ' so that it carries the culture as it stands at that moment.
            Dim args As Object()
            ' Set to True before each call. After the call, index 0 decides whether args(0) is
            ' copied back into Helpers.FlexGridHelpers.Culture.
            Dim copyBack As Boolean()
            ' Result of the latest late-bound call, concatenated into strLine as text.
            Dim wert As Object

            ' Runs before the file is opened and before any field is read, so every value written
            ' reflects the state left by this call.
            DatenUebernahme()
            Spalte = 7
            hndFile = FreeFile()
            ' OpenMode.Output creates the file or truncates an existing one. FileOpen stays
            ' outside the Try, so if opening fails the Finally block has no file number to close.
            FileOpen(CInt(hndFile), Datei, OpenMode.Output)
            ' Everything from here on sits inside Try/Finally, so the file number is released even
            ' when a late-bound call or a Print throws.
            Try

            ' Print adds no line break of its own, so records are separated by the
            ' GetLocalizedString(2424) suffix; this first record holds only the Spalte value.
            Print(CInt(hndFile), CStr(Spalte) & GetLocalizedString(2424))
            ' The next four values end with the delimiter and the fifth with the terminator. So
            ' _choiceIndex, _bounds(1), _bounds(2), _lastHeight and _isDragging form one record,
            ' e.g. 2, 2, 1, 10 and the flag, with the delimiter between them.
            Print(CInt(hndFile), CStr(_choiceIndex) & Geometry.UiDefaults.delimiter)
            Print(CInt(hndFile), CStr(_bounds(1)) & Geometry.UiDefaults.delimiter)
            Print(CInt(hndFile), CStr(_bounds(2)) & Geometry.UiDefaults.delimiter)
            Print(CInt(hndFile), CStr(_lastHeight) & Geometry.UiDefaults.delimiter)
            Print(CInt(hndFile), CStr(_isDragging) & GetLocalizedString(2424))

            ' First block, one pass per choice. Only ie = 1 and ie = 2 have branches, so any
            ' further choices write nothing here, and a _choiceIndex of 0 skips the block
            ' entirely.
            For ie = 1 To _choiceIndex
                If ie = 1 Then
                    ' One record per row i from 1 to _lastHeight; a _lastHeight of 0 writes no
                    ' rows.
                    For i = 1 To _lastHeight
                        ' _bounds(1) gives how many _cubeValues1 columns follow the three fixed
                        ' table values (1, 2 or 3 extra fields). Any other value writes no record
                        ' for the row.
                        Select Case _bounds(1)
                            Case 1
                                ' Each field follows the same four steps: build an argument list
                                ' holding the current culture, call the member named by
                                ' GetLocalizedString(25878) on the element, store any culture the
                                ' call hands back, and append the text with a separator.
                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                ' The element itself is the instance the member is invoked on. The
                                ' fields read in each record are column i of _floatTable3,
                                ' _floatTable1 and _floatTable2, in that order, under row index
                                ' ie.
                                wert = LateGetMember(_floatTable3(ie, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                ' Helpers.FlexGridHelpers.Culture is shared state. A culture
                                ' replaced here is the one passed to every later call in this
                                ' method, so the order of the fields can affect their text.
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                ' The first field starts a fresh strLine, dropping the previous
                                ' row's text.
                                strLine = CStr(wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_floatTable1(ie, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine & wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_floatTable2(ie, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine & wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                ' For ie = 1 the _cubeValues1 columns start at slot 1 of the
                                ' second index.
                                wert = LateGetMember(_cubeValues1(ie, 1, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                ' The last field of a record gets the terminator instead of the
                                ' delimiter.
                                strLine = CStr(strLine & wert & GetLocalizedString(2424))

                                Print(CInt(hndFile), strLine)

                            ' The same three fixed fields, then slots 1 and 2 of _cubeValues1,
                            ' five fields in all.
                            Case 2
                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_floatTable3(ie, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_floatTable1(ie, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine & wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_floatTable2(ie, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine & wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_cubeValues1(ie, 1, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine & wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_cubeValues1(ie, 2, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                ' Slot 2 ends the record, so for _bounds(1) = 2 every row line
                                ' carries exactly five values.
                                strLine = CStr(strLine & wert & GetLocalizedString(2424))

                                Print(CInt(hndFile), strLine)

                            ' The three fixed fields plus slots 1 to 3 of _cubeValues1, six fields
                            ' in all.
                            Case 3
                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_floatTable3(ie, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_floatTable1(ie, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine & wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_floatTable2(ie, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine & wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_cubeValues1(ie, 1, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine & wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_cubeValues1(ie, 2, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine & wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_cubeValues1(ie, 3, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                ' Slot 3 closes the widest record of this block.
                                strLine = CStr(strLine & wert & GetLocalizedString(2424))

                                Print(CInt(hndFile), strLine)
                        End Select
                    Next

                ElseIf ie = 2 Then
                    ' Second choice, again one record per row from 1 to _lastHeight.
                    For i = 1 To _lastHeight
                        ' Here _bounds(2) picks the field count, while slot numbers are shifted
                        ' past the _bounds(1) slots used by the first choice.
                        Select Case _bounds(2)
                            Case 1
                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_floatTable3(ie, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_floatTable1(ie, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine & wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_floatTable2(ie, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine & wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                ' Slots for ie = 2 begin at _bounds(1) + 1. With _bounds(1) = 2
                                ' this reads slot 3, and case 3 below then reads slots 3, 4 and 5.
                                wert = LateGetMember(_cubeValues1(ie, _bounds(1) + 1, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine & wert & GetLocalizedString(2424))

                                Print(CInt(hndFile), strLine)

                            Case 2
                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_floatTable3(ie, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_floatTable1(ie, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine & wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_floatTable2(ie, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine & wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_cubeValues1(ie, _bounds(1) + 1, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine & wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                ' Second slot of the second choice; with _bounds(1) = 1 this is
                                ' slot 3.
                                wert = LateGetMember(_cubeValues1(ie, _bounds(1) + 2, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine & wert & GetLocalizedString(2424))

                                Print(CInt(hndFile), strLine)

                            Case 3
                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_floatTable3(ie, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_floatTable1(ie, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine & wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_floatTable2(ie, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine & wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_cubeValues1(ie, _bounds(1) + 1, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine & wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_cubeValues1(ie, _bounds(1) + 2, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine & wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                ' Third slot of the second choice, i.e. _bounds(1) + 3; with
                                ' _bounds(1) = 3 this is slot 6.
                                wert = LateGetMember(_cubeValues1(ie, _bounds(1) + 3, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine & wert & GetLocalizedString(2424))

                                Print(CInt(hndFile), strLine)
                        End Select
                    Next
                End If
            Next

            ' Second block: the same choice and row layout for _cubeValues2, but without the fixed
            ' table fields, so each record has _bounds(ie) fields.
            For ie = 1 To _choiceIndex
                If ie = 1 Then
                    For i = 1 To _lastHeight
                        ' The cases are listed as 2, 3, 1 but follow one rule: case n writes slots
                        ' 1 to n.
                        Select Case _bounds(1)
                            ' Two fields: slots 1 and 2.
                            Case 2
                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_cubeValues2(ie, 1, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_cubeValues2(ie, 2, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine + wert & GetLocalizedString(2424))

                                Print(CInt(hndFile), strLine)

                            Case 3
                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_cubeValues2(ie, 1, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_cubeValues2(ie, 2, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine + wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_cubeValues2(ie, 3, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine + wert & GetLocalizedString(2424))

                                Print(CInt(hndFile), strLine)

                            ' Single field, so the first value is already followed by the
                            ' terminator.
                            Case 1
                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_cubeValues2(ie, 1, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(wert & GetLocalizedString(2424))

                                Print(CInt(hndFile), strLine)
                        End Select
                    Next

                ElseIf ie = 2 Then
                    ' Second choice of the _cubeValues2 block, with its slots shifted by
                    ' _bounds(1) just as in the first block.
                    For i = 1 To _lastHeight
                        Select Case _bounds(2)
                            Case 1
                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                ' With _bounds(1) = 3 this is slot 4.
                                wert = LateGetMember(_cubeValues2(ie, _bounds(1) + 1, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(wert & GetLocalizedString(2424))

                                Print(CInt(hndFile), strLine)

                            ' Two fields: slots _bounds(1) + 1 and _bounds(1) + 2.
                            Case 2
                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_cubeValues2(ie, _bounds(1) + 1, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_cubeValues2(ie, _bounds(1) + 2, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine + wert & GetLocalizedString(2424))

                                Print(CInt(hndFile), strLine)

                            ' Three fields: slots _bounds(1) + 1 to _bounds(1) + 3.
                            Case 3
                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_cubeValues2(ie, _bounds(1) + 1, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_cubeValues2(ie, _bounds(1) + 2, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine + wert & Geometry.UiDefaults.delimiter)

                                args = New Object() {Helpers.FlexGridHelpers.Culture}
                                copyBack = New Boolean() {True}
                                wert = LateGetMember(_cubeValues2(ie, _bounds(1) + 3, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                                strLine = CStr(strLine + wert & GetLocalizedString(2424))

                                Print(CInt(hndFile), strLine)
                        End Select
                    Next
                End If
            Next

            ' Third block, independent of _choiceIndex and _bounds: for each row, two values from
            ' _floatTable4 and six from _floatTable7, eight fields per record.
            For i = 1 To _lastHeight
                args = New Object() {Helpers.FlexGridHelpers.Culture}
                copyBack = New Boolean() {True}
                ' Indices 1 and 2 of the first dimension of _floatTable4 come first, then indices
                ' 1 to 6 of _floatTable7, all at second index i.
                wert = LateGetMember(_floatTable4(1, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                strLine = CStr(wert & Geometry.UiDefaults.delimiter)

                args = New Object() {Helpers.FlexGridHelpers.Culture}
                copyBack = New Boolean() {True}
                wert = LateGetMember(_floatTable4(2, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                strLine = CStr(strLine + wert & Geometry.UiDefaults.delimiter)

                args = New Object() {Helpers.FlexGridHelpers.Culture}
                copyBack = New Boolean() {True}
                wert = LateGetMember(_floatTable7(1, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                strLine = CStr(strLine + wert & Geometry.UiDefaults.delimiter)

                args = New Object() {Helpers.FlexGridHelpers.Culture}
                copyBack = New Boolean() {True}
                wert = LateGetMember(_floatTable7(2, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                strLine = CStr(strLine + wert & Geometry.UiDefaults.delimiter)

                args = New Object() {Helpers.FlexGridHelpers.Culture}
                copyBack = New Boolean() {True}
                wert = LateGetMember(_floatTable7(3, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                strLine = CStr(strLine + wert & Geometry.UiDefaults.delimiter)

                args = New Object() {Helpers.FlexGridHelpers.Culture}
                copyBack = New Boolean() {True}
                wert = LateGetMember(_floatTable7(4, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                strLine = CStr(strLine + wert & Geometry.UiDefaults.delimiter)

                args = New Object() {Helpers.FlexGridHelpers.Culture}
                copyBack = New Boolean() {True}
                wert = LateGetMember(_floatTable7(5, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                strLine = CStr(strLine + wert & Geometry.UiDefaults.delimiter)

                args = New Object() {Helpers.FlexGridHelpers.Culture}
                copyBack = New Boolean() {True}
                wert = LateGetMember(_floatTable7(6, i), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                strLine = CStr(strLine + wert & GetLocalizedString(2424))

                Print(CInt(hndFile), strLine)
            Next

            ' Fourth block: one record for each pair of choice ie and column l, so _choiceIndex ×
            ' _columnSum records, e.g. 2 × 4 = 8.
            For ie = 1 To _choiceIndex
                For l = 1 To _columnSum
                    args = New Object() {Helpers.FlexGridHelpers.Culture}
                    copyBack = New Boolean() {True}
                    ' Field order is _floatTable5, _floatTable6, _floatTable9, _floatTable10, then
                    ' _floatTable8. The order is not numeric, and changing it changes the column
                    ' layout of the file.
                    wert = LateGetMember(_floatTable5(ie, l), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                    If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                    strLine = CStr(wert & Geometry.UiDefaults.delimiter)

                    args = New Object() {Helpers.FlexGridHelpers.Culture}
                    copyBack = New Boolean() {True}
                    wert = LateGetMember(_floatTable6(ie, l), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                    If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                    strLine = CStr(strLine + wert & Geometry.UiDefaults.delimiter)

                    args = New Object() {Helpers.FlexGridHelpers.Culture}
                    copyBack = New Boolean() {True}
                    wert = LateGetMember(_floatTable9(ie, l), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                    If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                    strLine = CStr(strLine + wert & Geometry.UiDefaults.delimiter)

                    args = New Object() {Helpers.FlexGridHelpers.Culture}
                    copyBack = New Boolean() {True}
                    wert = LateGetMember(_floatTable10(ie, l), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                    If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                    strLine = CStr(strLine + wert & Geometry.UiDefaults.delimiter)

                    args = New Object() {Helpers.FlexGridHelpers.Culture}
                    copyBack = New Boolean() {True}
                    wert = LateGetMember(_floatTable8(ie, l), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                    If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                    ' _floatTable8 is the last field and carries the terminator.
                    strLine = CStr(strLine + wert & GetLocalizedString(2424))

                    Print(CInt(hndFile), strLine)
                Next
            Next

            ' Fifth block: a single record holding elements 1 and 2 of _floatVector.
            args = New Object() {Helpers.FlexGridHelpers.Culture}
            copyBack = New Boolean() {True}
            wert = LateGetMember(_floatVector(1), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
            If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
            strLine = CStr(wert & Geometry.UiDefaults.delimiter)

            args = New Object() {Helpers.FlexGridHelpers.Culture}
            copyBack = New Boolean() {True}
            wert = LateGetMember(_floatVector(2), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
            If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
            strLine = CStr(strLine + wert & GetLocalizedString(2424))

            Print(CInt(hndFile), strLine)

            ' Last block: six records, where record l holds _floatTable11(l, 1) to
            ' _floatTable11(l, 6). The table is written with its first index as the row.
            For l = 1 To 6
                args = New Object() {Helpers.FlexGridHelpers.Culture}
                copyBack = New Boolean() {True}
                wert = LateGetMember(_floatTable11(l, 1), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                strLine = CStr(wert & Geometry.UiDefaults.delimiter)

                args = New Object() {Helpers.FlexGridHelpers.Culture}
                copyBack = New Boolean() {True}
                wert = LateGetMember(_floatTable11(l, 2), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                strLine = CStr(strLine + wert & Geometry.UiDefaults.delimiter)

                args = New Object() {Helpers.FlexGridHelpers.Culture}
                copyBack = New Boolean() {True}
                wert = LateGetMember(_floatTable11(l, 3), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                strLine = CStr(strLine + wert & Geometry.UiDefaults.delimiter)

                args = New Object() {Helpers.FlexGridHelpers.Culture}
                copyBack = New Boolean() {True}
                wert = LateGetMember(_floatTable11(l, 4), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                strLine = CStr(strLine + wert & Geometry.UiDefaults.delimiter)

                args = New Object() {Helpers.FlexGridHelpers.Culture}
                copyBack = New Boolean() {True}
                wert = LateGetMember(_floatTable11(l, 5), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                strLine = CStr(strLine + wert & Geometry.UiDefaults.delimiter)

                args = New Object() {Helpers.FlexGridHelpers.Culture}
                copyBack = New Boolean() {True}
                wert = LateGetMember(_floatTable11(l, 6), Nothing, GetLocalizedString(25878), args, Nothing, Nothing, copyBack)
                If copyBack(0) Then Helpers.FlexGridHelpers.Culture = GetObjectCopy(args(0))
                ' Column 6 ends each of the six records.
                strLine = CStr(strLine + wert & GetLocalizedString(2424))

                Print(CInt(hndFile), strLine)
            Next

            Finally
            ' Runs on both normal completion and exceptions, closing the file number obtained from
            ' FreeFile.
            FileClose(CInt(hndFile))
            End Try

        End Sub
#End Region

    End Class
End Namespace
