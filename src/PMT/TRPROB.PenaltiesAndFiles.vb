' Computes row and column penalties over a cost matrix and handles the form's file opening, saving
' and grid resizing. CalculateRowPenalties and CalculateColumnPenalties write into one shared
' array w: row penalties first at positions 1..m1, then column penalties starting after position
' _rowCount, so w must be sized for both. Lesen reads a cost matrix plus row and column values
' into CostMatrix, _rowValues and _columnValues, then refreshes the table and weights. OnOpenClick
' drives Lesen and records the path in _filePath and Geometry.UiDefaults.CurrentFilePath.
Imports System.IO

Namespace PMT
    Partial Public Class TRPROB
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Late-bound scratch values for CalculateColumnPenalties: 30 holds the current cost, 31
        ''' the write position in w, 32 and 33 the second-smallest and smallest cost, and 34 the
        ''' current column.
        ''' </summary>
        Private _cachedValue30 As Object
        Private _cachedValue31 As Object
        Private _cachedValue32 As Object
        Private _cachedValue33 As Object
        Private _cachedValue34 As Object

        ''' <summary>
        ''' For each column listed in v(1..n1), scans the rows listed in u(1..M1) and stores the gap
        ''' between the two smallest costs. A repeated minimum counts as the second smallest, so
        ''' costs 4, 7, 4 give a penalty of 0, while costs 4, 7, 9 give 3.
        ''' </summary>
        Public Sub CalculateColumnPenalties(ByRef u() As Integer, ByRef v() As Integer, ByRef w() As Integer, ByVal M1 As Integer, ByVal n1 As Integer)
            Dim Wert2 As Integer
            Wert2 = 999999999
            ' Column penalties go after the row block, so the first one lands in w(_rowCount + 1);
            ' the offset uses _rowCount, not M1.
            _cachedValue31 = _rowCount
            For _columnIndex = 1 To n1
                _cachedValue34 = v(_columnIndex)
                _cachedValue33 = Wert2
                _cachedValue32 = Wert2
                For _rowIndex = 1 To M1
                    _cachedValue30 = CostMatrix(u(_rowIndex), CInt(_cachedValue34))
                    If _cachedValue30 < _cachedValue33 Then
                        _cachedValue32 = _cachedValue33
                        _cachedValue33 = _cachedValue30
                    ElseIf Not (_cachedValue30 > _cachedValue32) Then
                        _cachedValue32 = _cachedValue30
                    End If
                Next
                _cachedValue31 = _cachedValue31 + 1
                ' With a single row the second minimum stays at the sentinel, so it is set to the
                ' minimum and the penalty becomes 0.
                If Not (_cachedValue32 < Wert2) Then
                    _cachedValue32 = _cachedValue33
                End If
                w(CInt(_cachedValue31)) = CInt(_cachedValue32 - _cachedValue33)
            Next
        End Sub

        ''' <summary>
        ''' Row counterpart of CalculateColumnPenalties: for each row in u(1..m1) it scans the
        ''' columns in v(1..n1) and writes the gap between the two smallest costs to w(1..m1) in
        ''' order. Geometry.UiDefaults.CurrentRow is left set to the last row scanned.
        ''' </summary>
        Public Sub CalculateRowPenalties(ByRef u() As Integer, ByRef v() As Integer, ByRef w() As Integer, ByVal m1 As Integer, ByVal n1 As Integer)
            Dim Wert, Min2, Min1, Grenze, Pos As Integer
            Grenze = 999999999
            Pos = 0
            For _rowIndex = 1 To m1
                Geometry.UiDefaults.CurrentRow = u(_rowIndex)
                Min1 = Grenze
                Min2 = Grenze
                For _columnIndex = 1 To n1
                    Wert = CostMatrix(CInt(Geometry.UiDefaults.CurrentRow), v(_columnIndex))
                    If Wert < Min1 Then
                        Min2 = Min1
                        Min1 = Wert
                    ElseIf Wert <= Min2 Then
                        Min2 = Wert
                    End If
                Next
                Pos += 1
                ' Only one column was scanned, so the penalty is 0; a lone cost of 5 gives 5 - 5.
                If Min2 >= Grenze Then
                    Min2 = Min1
                End If
                w(Pos) = Min2 - Min1
                Min2 = Min1
            Next
        End Sub

        Private Sub OnExample4Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Beispiel4ToolStripMenuItem.Click
            LoadExample(4)
        End Sub

        Private Sub OnGridResize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles list2.Resize
            Dim Grid As C1.Win.C1FlexGrid.C1FlexGrid
            Grid = Me.list2

            ' Column 0 is widened to the full client width so it fills the grid after every
            ' resize.
            Grid.Cols(0).Width = Grid.ClientSize.Width
            Grid = Nothing
        End Sub

        Private Sub OnOpenClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ÖffnenToolStripMenuItem.Click
            Dim MyDialog As OpenFileDialog

            MyDialog = Me.OpenFileDialog1
            MyDialog.DefaultExt = GetResourceString(300116)
            MyDialog.Filter = GetResourceString(300126)
            MyDialog.Title = GetResourceString(6910)
            ' The last opened path preselects the file in the dialog.
            If _filePath = "" Then
                MyDialog.FileName = ""
            Else
                MyDialog.FileName = _filePath
            End If

            If MyDialog.ShowDialog(Me) = DialogResult.OK Then
                ' The path and title are updated after Lesen returns, and Lesen handles its own
                ' read errors, so the title changes even when reading failed.
                If Len(MyDialog.FileName) <> 0 Then
                    _filePath = MyDialog.FileName
                    Me.Lesen(MyDialog.FileName)
                    Geometry.UiDefaults.CurrentFilePath = _filePath
                    Me.Text = Geometry.UiDefaults.TitleText & GetResourceString(2414) & Geometry.UiDefaults.CurrentFilePath
                End If
            End If
        End Sub

        Private Sub OnSaveClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernToolStripMenuItem.Click
            Dim MyDialog As SaveFileDialog

            MyDialog = Me.SaveFileDialog1
            MyDialog.DefaultExt = GetResourceString(300116)
            MyDialog.Filter = GetResourceString(300126)
            MyDialog.Title = GetResourceString(6942)
            If _filePath = "" Then
                MyDialog.FileName = ""
            Else
                MyDialog.FileName = _filePath
            End If

            If MyDialog.ShowDialog(Me) = DialogResult.OK Then
                If Len(MyDialog.FileName) <> 0 Then
                    ' Saving leaves _filePath and the window title unchanged.
                    Speichern(MyDialog.FileName)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Reads a file laid out as follows: an ignored first line, then a header with the row and
        ''' column counts, then one line per column holding that column's cost for every row
        ''' followed by the column's value, and finally a line of row values. For example, 2 rows
        ''' and 3 columns give three lines of three fields each and a last line of two fields. A
        ''' parse error shows a message box and leaves the arrays partly filled.
        ''' </summary>
        Sub Lesen(ByVal Datei As String)
            Dim temptitle As String
            Dim temptrenn(20) As String
            Dim trennzeichen As String
            Dim SR As StreamReader
            Dim ds As Integer
            Dim j, k As Integer

            ' The reader is opened and the arrays are cleared before the Try, so a missing file
            ' raises an error to the caller instead of showing the message box.
            SR = New StreamReader(Datei)
            Array.Clear(CostMatrix, 0, CostMatrix.Length)
            Array.Clear(_rowValues, 0, _rowValues.Length)
            Array.Clear(_columnValues, 0, _columnValues.Length)
            Try
                ds = FreeFile()
                SR.ReadLine()
                ' The second line holds the row count, and the column count follows on the same
                ' line or on the next one. The first line is skipped.
                temptitle = SR.ReadLine()
                ' The separator is whichever of two resource strings appears in the header,
                ' falling back to the second.
                If InStr(temptitle, GetResourceString(6976)) > 0 Then
                    trennzeichen = GetResourceString(6976)
                Else
                    trennzeichen = GetResourceString(5522)
                End If
                temptrenn = Split(temptitle, trennzeichen)
                _rowCount = CInt(temptrenn(0))
                ' If the header holds only one field, or its second field is blank, the column
                ' count comes from the first field of the next line.
                If temptrenn.Length < 2 OrElse Trim(temptrenn(1)) = "" Then
                    temptrenn = Split(SR.ReadLine(), trennzeichen)
                    _columnCount = CInt(temptrenn(0))
                Else
                    _columnCount = CInt(temptrenn(1))
                End If

                ' Values from glsys.GetData are loaded first, but the file lines below overwrite
                ' every cell, column value and row value within the counts, so the file's values
                ' win.
                For _rowIndex = 1 To _rowCount
                    For _columnIndex = 1 To _columnCount
                        CostMatrix(_rowIndex, _columnIndex) = CInt(Val(glsys.GetData(_rowIndex, _columnIndex)))
                    Next
                Next
                For _columnIndex = 1 To _columnCount
                    _columnValues(_columnIndex) = CInt(Val(glsys.GetData(_rowCount + 1, _columnIndex)))
                Next
                For _rowIndex = 1 To _rowCount
                    _rowValues(_rowIndex) = CInt(Val(glsys.GetData(_rowIndex, _columnCount + 1)))
                Next

                For k = 1 To _columnCount
                    temptrenn = Split(SR.ReadLine(), trennzeichen)
                    For j = 1 To _rowCount
                        ' CSng accepts decimal text; CInt then rounds to even, so 2.5 becomes 2.
                        CostMatrix(j, k) = CInt(CSng(temptrenn(j - 1)))
                    Next
                    ' The field after the last row cost is this column's value.
                    _columnValues(k) = CInt(CSng(temptrenn(_rowCount)))
                Next
                temptrenn = Split(SR.ReadLine(), trennzeichen)
                For j = 1 To _rowCount
                    _rowValues(j) = CInt(CSng(temptrenn(j - 1)))
                Next

                NABox.Text = _rowCount & ""
                NBBox.Text = _columnCount & ""
                list2.Select(1, 0)
                FillTable()
                InitializeWeights()
                ' Resets limits and stored values so no earlier result carries over to the newly
                ' loaded data.
                RowLimit = 0
                ColumnLimit = 0
                _currentValue = 0
                _bestValue = 0
                Button1.Text = GetResourceString(5418) & Localization.SharedState.StartCaption
            Catch ex As Exception
                MsgBox(GetResourceString(6998), MsgBoxStyle.Critical, Me.Text)
            End Try
            FileClose(ds)
            SR.Close()
        End Sub 'Lesen

    End Class
End Namespace
