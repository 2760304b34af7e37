' Computes finish times with the recurrence finish(job, machine) = max(its finish on the previous
' machine, the previous job's finish on this machine) + processing time. Processing times come
' from _cellValues(machine, job), finishes go to ResultMatrix(job, machine) and starts to
' ForwardMatrix. ConfigureGrid must run first: it reads the counts, fills _cellValues and shapes
' List1. Zyklus evaluates one job order from SortOrder and can log it to List1, while
' ZyklusNonPertub lets each machine follow its own order from FgSchedule.
Namespace PMT
Partial Public Class NEHnonPertub
    Inherits Form

    Public Function ZyklusNonPertub() As Single
        Dim i, j As Integer

        For j = 1 To ColumnCount
            ' Row 0 stands for "no previous job"; zeroing it lets the first job on each machine
            ' start as soon as its previous machine finishes.
            ResultMatrix(0, j) = 0
        Next j

        For i = 1 To ColumnCount
            For j = 1 To _columnCount
                IndexMatrix(i, j) = CInt(FgSchedule(i, j))
            Next j
        Next i

        For j = 1 To ColumnCount
            For i = 1 To _columnCount
                PivotColumn = IndexMatrix(j, i)
                ' At i = 1 this reads IndexMatrix(j, 0), which this method does not write; a 0
                ' there points at the zeroed row 0.
                PivotIndex = IndexMatrix(j, i - 1)
                ForwardMatrix(PivotColumn, j) = Math.Max(ResultMatrix(PivotColumn, j - 1), ResultMatrix(PivotIndex, j))
                ResultMatrix(PivotColumn, j) = ForwardMatrix(PivotColumn, j) + _cellValues(j, PivotColumn)
                LastValue = ResultMatrix(PivotColumn, j)
            Next i
        Next j

        Return LastValue
    End Function

    Public Function Zyklus(nK, Prot) As Single
        Dim i, j As Integer
        Dim vstup As String
        Dim r As C1.Win.C1FlexGrid.CellRange

        For j = 1 To ColumnCount
            ResultMatrix(0, j) = 0
        Next j

        If IsExportEnabled Then
            For i = 1 To CInt(nK)
                ' Column 0 holds each job's ready time before machine 1: RowValues when
                ' IsExportEnabled, otherwise 0.
                ResultMatrix(SortOrder(i), 0) = RowValues(SortOrder(i))
            Next i
        Else
            For i = 1 To CInt(nK)
                ResultMatrix(SortOrder(i), 0) = 0
            Next i
        End If

        For i = 1 To CInt(nK)
            PivotColumn = SortOrder(i)
            ' For the first job, SortOrder(0) must select a row that is zero on every machine,
            ' such as row 0.
            PivotIndex = SortOrder(i - 1)
            For j = 1 To ColumnCount
                ForwardMatrix(PivotColumn, j) = Math.Max(ResultMatrix(PivotColumn, j - 1), ResultMatrix(PivotIndex, j))
                ' With two machines, order 1,2, times job1 (3,2), job2 (1,4) and zero ready times,
                ' job1 ends at 3 then 5, and job2 ends at max(0,3)+1=4 then max(4,5)+4=9, which is
                ' returned.
                ResultMatrix(PivotColumn, j) = ForwardMatrix(PivotColumn, j) + _cellValues(j, PivotColumn)
            Next j
        Next i

        If Prot = True Then
            vstup = SortOrder(1).ToString()
            For i = 2 To CInt(nK)
                vstup = vstup & " " & SortOrder(i).ToString()
            Next i
            List1.AddItem(ResourceKeys.CellText.Prefix & "" & vstup)

            ' Colours columns 0 to nK of the new row, so nK must not exceed the _columnCount set
            ' in ConfigureGrid.
            r = List1.GetCellRange(List1.Rows.Count - 1, 0, List1.Rows.Count - 1, CInt(nK))
            r.StyleNew.ForeColor = Color.Black
            r.StyleNew.BackColor = Color.PowderBlue

            For j = 1 To ColumnCount
                ' Adds one row per machine: its number, then each job's start and finish in
                ' sequence order.
                vstup = "" & j.ToString()
                For i = 1 To CInt(nK)
                    PivotColumn = SortOrder(i)
                    vstup = vstup & " " & ForwardMatrix(PivotColumn, j).ToString() & "" & ResultMatrix(PivotColumn, j).ToString()
                Next i
                List1.AddItem(vstup)
            Next j
        End If

        Return ResultMatrix(SortOrder(CInt(nK)), ColumnCount)
    End Function

    Private Sub ConfigureGrid()
        Dim i, j As Integer
        Dim fg As C1.Win.C1FlexGrid.C1FlexGrid

        ' CInt throws if either field is not numeric; these counts bound the loops above.
        _columnCount = CInt(Nauf.Text)
        ColumnCount = CInt(Nmasch.Text)

        For i = 1 To ColumnCount
            For j = 1 To _columnCount
                ' A missing processing time counts as 0.
                If GridSystem(i, j) = Nothing Then
                    _cellValues(i, j) = 0
                Else
                    _cellValues(i, j) = CSng(GridSystem(i, j))
                End If
            Next j
        Next i

        fg = List1
        fg.Cols.Fixed = 1
        ' Gives one column per job position after the fixed label column.
        fg.Cols.Count = _columnCount + 1
        fg.Rows.Fixed = 0
        fg.ScrollBars = ScrollBars.None
        fg.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        fg.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        fg.Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        For i = 1 To fg.Cols.Count - 1
            fg.Cols(i).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            fg.Cols(i).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Next i
        fg = Nothing

        ResizeGridColumns(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The body is empty, so calling it has no effect.
    ''' </summary>
    Private Sub NoOperation()
    End Sub

End Class
End Namespace
