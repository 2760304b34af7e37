' Loads a delimited project file into the form's arrays and controls, and handles the Open, Open
' with solution, Save and generate menu commands. Lesen fills the arrays from the file in a fixed
' order of sections, then refreshes the Gantt control and the grid. The two open handlers differ
' only in the _isDirty2 value they set before calling Lesen. That flag decides whether the
' trailing resource section is read. After loading, each open handler stores the path in
' Geometry.UiDefaults.NullValue and rebuilds the window title.
Namespace PMT
Partial Public Class GanttChartForm2
    Inherits Form

    ''' <summary>
    ''' Reads the file at Datei. Arrays are filled from index 1. Any exception inside the Try
    ''' produces one message box and leaves whatever was already loaded in place.
    ''' </summary>
    Public Sub Lesen(ByVal Datei As String)
        Dim FileNr As Integer
        Dim B0, B1, B2 As Integer
        Dim z(20) As String 'Zwischenspeicher für StrArr
        Dim Reader As New IO.StreamReader((Datei)) 'StreamReader initialisieren

        ' Zeroing first means slots beyond the new file's row and column counts do not keep values
        ' from a previously loaded file.
        Array.Clear(CellValues, 0, CellValues.Length)
        Array.Clear(Column0Values, 0, Column0Values.Length)

        '===================INITIALISIERUNG DER VARIABLEN===================
        AllesInit()
        ' Removes the previous file's rows before FillGrid repopulates the grid.
        GetResultGrid(Me).Rows.Count = 0

        Try
            FileNr = FreeFile()
            ' The first line is read and discarded; parsing starts with the second line.
            Dim d As String = Reader.ReadLine 'Zwischenspeicher für StreamReader.ReadLine()
            d = ""

            '===================AUSLESEN DER DATEN===================
            d = Reader.ReadLine
            ' The delimiter is chosen from the second line and stored in the shared
            ' Geometry.UiDefaults, so every later Split in this method uses the same one.
            If InStr(d, ResolveLookupValue(6976)) > 0 Then
                Geometry.UiDefaults.delimiter = ResolveLookupValue(6976)
            Else
                Geometry.UiDefaults.delimiter = ResolveLookupValue(5522)
            End If
            ' A limit of -1 keeps every field. Field 0 is the row count and field 1 the column
            ' count, and a non-numeric value there ends up in the Catch.
            z = Split(d, Geometry.UiDefaults.delimiter, -1)
            _rowCount = CInt(z(0))
            _columnCount = CInt(z(1))

            ' The next three lines each hold a single number. Only _gamma is shown in a text box.
            d = Reader.ReadLine
            _gamma = CSng(d)
            GetGammaBox(Me).Text = Format(_gamma, ResolveLookupValue(6982))
            d = Reader.ReadLine
            _delta = CSng(d)
            d = Reader.ReadLine
            _epsilon = CSng(d)

            ' One line per column: _rowCount cell values, then that column's Column0 value, then
            ' an optional parent index in the field after it. With _rowCount = 3, fields 0 to 2 are cells,
            ' field 3 is Column0Values and field 4 is ParentIndex.
            For B1 = 1 To _columnCount
                d = Reader.ReadLine
                z = Split(d, Geometry.UiDefaults.delimiter, -1)
                For B0 = 1 To _rowCount
                    CellValues(B0, B1) = CSng(z(B0 - 1))
                Next
                Column0Values(B1) = CSng(z(_rowCount))
                ' Without the extra field, ParentIndex(B1) is not written here.
                If z.Length > _rowCount + 1 Then
                    ParentIndex(B1) = CInt(z(_rowCount + 1))
                End If
            Next

            ' Each row line needs three fields and may have a fourth. A line with three fields
            ' fills Column1Values to Column3Values and leaves Column4Values(B0) unchanged.
            For B0 = 1 To _rowCount
                d = Reader.ReadLine
                z = Split(d, Geometry.UiDefaults.delimiter, -1)
                Column1Values(B0) = CSng(z(0))
                Column2Values(B0) = CSng(z(1))
                Column3Values(B0) = CSng(z(2))
                If z.Length > 3 Then
                    Column4Values(B0) = CSng(z(3))
                End If
            Next

            GetNpBox(Me).Text = Format(_rowCount)
            GetNtBox(Me).Text = Format(_columnCount)

            ' Clears _nodalValues over the loaded row and column range only.
            For B0 = 1 To _rowCount
                For B1 = 1 To _columnCount
                    _nodalValues(B0, B1) = 0
                Next
            Next

            For B1 = 1 To _columnCount
                ' Each column's result starts out as its Column0 value.
                _resultValues(B1) = Column0Values(B1)
            Next

            ' Once all arrays are filled, the Gantt control is reset and redrawn and both FillGrid
            ' overloads run.
            _hasData = True
            ResetGantt(GetGanttControl(Me))
            RefreshGantt(GetGanttControl(Me))
            FillGrid(0)
            FillGrid(Nothing, Nothing)
            _isDefined = False

            ' The resource section is read only when _isDirty2 is set, which OnOpenWithSolutionClick
            ' does and OnOpenClick does not; otherwise any trailing lines are ignored.
            If _isDirty2 Then
                ' Field 0 of this line gives Position, the number of resource lines that follow.
                d = Reader.ReadLine
                z = Split(d, Geometry.UiDefaults.delimiter, -1)
                Position = CInt(z(0))
                For B2 = 1 To Position
                    d = Reader.ReadLine
                    z = Split(d, Geometry.UiDefaults.delimiter, -1)
                    If z(0) = ResolveLookupValue(55072) Then
                        _fixedFlags(B2) = 1
                    Else
                        _fixedFlags(B2) = 0
                    End If
                    ItemIndices(B2) = CInt(z(1))
                    ' The label passes through CSng, so a field such as "07" is stored as "7".
                    Labels(B2) = CStr(CSng(z(2)))
                    ResultCosts(B2) = CSng(z(3))
                    SubtotalCosts(B2) = CSng(z(4))
                Next
                ' Uses the first column's result, so this section expects at least one column.
                _objectiveValue = _resultValues(1)

                gantt()
            End If

        Catch init As Exception

            MsgBox("Fehler beim Lesen! Reihenfolge prüfen!", MsgBoxStyle.Critical, Me.Text)

        End Try

        ' Both close calls run after the Try block, whether reading succeeded or failed.
        FileClose(FileNr)
        Reader.Close()
    End Sub

    ''' <summary>
    ''' The dialog proposes the last path. Cancelling or an empty file name returns without changing
    ''' any state. Setting _isDirty2 to False makes Lesen skip the resource section.
    ''' </summary>
    Private Sub OnOpenClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _openMenuItem.Click
        Dim OpenFileDialog1 As OpenFileDialog = Me.OpenFileDialog1
        With OpenFileDialog1
            .DefaultExt = ResolveLookupValue(219538)
            .Filter = "Plsp (*.plsp)|*.plsp|Alle Dateien|*.*"
            .Title = ResolveLookupValue(6910)
            If _currentFilePath = "" Then
                .FileName = ""
            Else
                .FileName = _currentFilePath
            End If
            If .ShowDialog(Me) <> DialogResult.OK Then
                Exit Sub
            End If
            If Len(.FileName) = 0 Then
                Exit Sub
            End If
            ' Lesen reports parse errors itself, so the path and title below are updated even when
            ' the contents could not be read.
            _currentFilePath = .FileName
            _isDirty2 = False
            Lesen(.FileName)
            Geometry.UiDefaults.NullValue = _currentFilePath
            ' The title is built from Geometry.UiDefaults.EmptyValue, a separator from the lookup
            ' and the stored path.
            Me.Text = Geometry.UiDefaults.EmptyValue & ResolveLookupValue(2414) & Geometry.UiDefaults.NullValue
        End With

    End Sub

    ''' <summary>
    ''' Same flow as OnOpenClick, except that _isDirty2 is True. Lesen therefore also reads the
    ''' resource section and calls gantt().
    ''' </summary>
    Private Sub OnOpenWithSolutionClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _openWithSolutionMenuItem.Click
        Dim OpenFileDialog1 As OpenFileDialog = Me.OpenFileDialog1
        With OpenFileDialog1
            .DefaultExt = ResolveLookupValue(219538)
            .Filter = "Plsp (*.plsp)|*.plsp|Alle Dateien|*.*"
            .Title = ResolveLookupValue(6910)
            If _currentFilePath = "" Then
                .FileName = ""
            Else
                .FileName = _currentFilePath
            End If
            If .ShowDialog(Me) <> DialogResult.OK Then
                Exit Sub
            End If
            If Len(.FileName) = 0 Then
                Exit Sub
            End If
            _currentFilePath = .FileName
            _isDirty2 = True
            Lesen(.FileName)
            Geometry.UiDefaults.NullValue = _currentFilePath
            Me.Text = Geometry.UiDefaults.EmptyValue & ResolveLookupValue(2414) & Geometry.UiDefaults.NullValue
        End With

    End Sub

    ''' <summary>
    ''' Writes through Speichern to the chosen file. Unlike the open handlers, it leaves
    ''' _currentFilePath and the title unchanged.
    ''' </summary>
    Private Sub OnSaveClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _saveMenuItem.Click
        Dim SaveFileDialog1 As SaveFileDialog = Me.SaveFileDialog1
        With SaveFileDialog1
            .DefaultExt = ResolveLookupValue(219538)
            .Filter = "Plsp (*.plsp)|*.plsp|Alle Dateien|*.*"
            .Title = ResolveLookupValue(6942)
            If _currentFilePath = "" Then
                .FileName = ""
            Else
                .FileName = _currentFilePath
            End If
            If .ShowDialog(Me) <> DialogResult.OK Then
                Exit Sub
            End If
            If Len(.FileName) = 0 Then
                Exit Sub
            End If
            Speichern(.FileName)
        End With

    End Sub

    ''' <summary>
    ''' Any exception from the generator is shown with its own message instead of propagating out of
    ''' the click handler.
    ''' </summary>
    Private Sub OnGenerateClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _pythonModelMenuItem.Click
        Try
            PythonModellerzeugen()
        Catch err As Exception
            MsgBox(err.Message, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub
End Class
End Namespace
