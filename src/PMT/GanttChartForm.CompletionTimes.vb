' Computes completion times and the makespan of a job sequence on machines in order, and prepares
' the output grid. FillGrid reads the order and machine counts and the processing times into
' Values, then resets the list grid. ComputeMakespan then fills _costMatrix with start times and
' _capacityMatrix with completion times for the sequence in _breakpoints. The function can
' optionally log the results into the grid.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class GanttChartForm
        Inherits Form


        ''' <summary>
        ''' nK is the number of jobs in the sequence; the result is the completion time of the last
        ''' sequenced job on the last machine.
        ''' </summary>
        Public Function ComputeMakespan(ByVal nK As Object, ByVal Prot As Object) As Single

            Dim i As Integer
            Dim j As Integer
            Dim line As String
            Dim range As CellRange

            'Startwerte der ersten Reihe
            For j = 1 To _rowCount
                _capacityMatrix(0, j) = 0
            Next

            ' Column 0 holds each job's earliest start on machine 1, taken from ColumnFactors only
            ' when LoadSucceeded is set.
            If LoadSucceeded Then
                For i = 1 To CInt(nK)
                    _capacityMatrix(_breakpoints(i), 0) = ColumnFactors(_breakpoints(i))
                Next
            Else
                For i = 1 To CInt(nK)
                    _capacityMatrix(_breakpoints(i), 0) = 0
                Next
            End If

            'Fertigstellungszeiten je Auftrag und Maschine
            For i = 1 To CInt(nK)
                _currentIndex = _breakpoints(i)
                ' For i = 1 the predecessor is _breakpoints(0), so that entry must name a row
                ' whose completion times are set, such as row 0.
                _machineCount = _breakpoints(i - 1)
                For j = 1 To _rowCount
                    ' A job starts on a machine when both its previous machine and the preceding
                    ' job on this machine are done, e.g. max(5, 7) = 7, and processing time 3
                    ' gives completion 10.
                    _costMatrix(_currentIndex, j) = MaxFloat(_capacityMatrix(_currentIndex, j - 1), _capacityMatrix(_machineCount, j))
                    _capacityMatrix(_currentIndex, j) = _costMatrix(_currentIndex, j) + Values(j, _currentIndex)
                Next
            Next

            'Protokoll ausgeben
            If Prot = True Then
                ' Builds the sequence text, then one row per machine with start and completion
                ' pairs per job.
                line = _breakpoints(1).ToString()
                For i = 2 To CInt(nK)
                    line = line & GetLookupItem(5522) & _breakpoints(i).ToString()
                Next

                GetListControl(Me).AddItem(Localization.SharedState.SequenceCaption & GetLookupItem(75544) & line)
                range = GetListControl(Me).GetCellRange(GetListControl(Me).Rows.Count - 1, 0, GetListControl(Me).Rows.Count - 1, CInt(nK))
                range.StyleNew.ForeColor = Color.Black
                range.StyleNew.BackColor = Color.PowderBlue

                For i = 1 To _rowCount
                    line = GetLookupItem(202992) & i.ToString()
                    For j = 1 To CInt(nK)
                        _currentIndex = _breakpoints(j)
                        line = line & GetLookupItem(5522) & _costMatrix(_currentIndex, i) & GetLookupItem(33012) & _capacityMatrix(_currentIndex, i)
                    Next
                    GetListControl(Me).AddItem(line)
                Next
            End If

            Return _capacityMatrix(_breakpoints(CInt(nK)), _rowCount)

        End Function

        Private Sub FillGrid()

            Dim row As Integer
            Dim col As Integer
            Dim grid As C1FlexGrid

            GetListControl(Me).Clear()
            ' Order count sets the grid columns; machine count sets how many processing-time rows
            ' are read.
            _fixedRows = CInt(GetOrdersControl(Me).Text)
            _rowCount = CInt(GetMachinesControl(Me).Text)

            'Bearbeitungszeiten übernehmen
            For row = 1 To _rowCount
                For col = 1 To _fixedRows
                    ' Empty cells become 0; Val also yields 0 for text without a leading number.
                    If GetGridCell(GetGlsys(Me), row, col) = Nothing Then
                        Values(row, col) = 0
                    Else
                        Values(row, col) = Val(GetGridCell(GetGlsys(Me), row, col))
                    End If
                Next
            Next

            grid = CType(GetListControl(Me), C1FlexGrid)
            grid.Cols.Fixed = 1
            ' One fixed label column plus one column per order.
            grid.Cols.Count = _fixedRows + 1
            grid.Rows.Fixed = 0
            grid.ScrollBars = ScrollBars.None
            grid.Cols(0).TextAlign = TextAlignEnum.LeftCenter
            grid.Cols(0).TextAlign = TextAlignEnum.CenterCenter
            grid.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter

            For col = 1 To grid.Cols.Count - 1
                grid.Cols(col).TextAlign = TextAlignEnum.CenterCenter
                grid.Cols(col).TextAlignFixed = TextAlignEnum.CenterCenter
            Next

            grid = Nothing
            FitGridColumns(Nothing, Nothing)

        End Sub

        Private Sub InitializeComponent()
        End Sub
    End Class
End Namespace
