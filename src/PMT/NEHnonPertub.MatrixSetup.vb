' Rebuilds the form's displays from the in-memory matrix. The system grid gets a caption row and
' column, one data row per ColumnCount entry filled from _cellValues, and a closing sum row. The
' schedule grid gets a default job order, and then the list, Gantt chart and selection are reset.
' _cellValues, RowValues, ColumnCount and _columnCount must already hold their values before
' mataufbau runs. The schedule grid's row count is parsed back from the text written to the Nmasch
' control at the start.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class NEHnonPertub
    Inherits Form

    Public Sub mataufbau()
        Dim i, j As Integer
        Dim e As CellRange
        Dim g As CellRange

        GetNaufControl(Me).Text = Format(_columnCount, LookupByIndex(2254))
        GetNmaschControl(Me).Text = Format(ColumnCount, LookupByIndex(2254))
        GetButton1Accessor(Me).Enabled = True
        GetButton1Accessor(Me).Text = LookupByIndex(5418) & Localization.SharedState.ButtonCaption

        GetGridSystem(Me).Clear(ClearFlags.All)
        GetStatusLabel(Me).Text = ""
        ' There are two extra rows: row 0 holds captions and row ColumnCount + 1 holds sums, so
        ' data fills rows 1 through ColumnCount. For example, a ColumnCount of 3 gives 5 rows.
        GetGridSystem(Me).Rows.Count = ColumnCount + 2
        GetGridSystem(Me)(0, 0) = Localization.SharedState.CornerCaption

        For i = 1 To ColumnCount
            GetGridSystem(Me)(i, 0) = Localization.SharedState.RowCaption & LookupByIndex(2248) & Format(i, "")
        Next

        GetGridSystem(Me).Cols.Count = _columnCount + 1
        For i = 1 To _columnCount
            GetGridSystem(Me)(0, i) = i.ToString()
        Next

        For i = 1 To ColumnCount
            For j = 1 To _columnCount
                GetGridSystem(Me)(i, j) = Format(_cellValues(i, j), LookupByIndex(59302))
            Next
        Next

        ' The last row is always kept. It shows RowValues only when export is enabled, and
        ' otherwise its cells are blank.
        If IsExportEnabled Then
            GetGridSystem(Me)(ColumnCount + 1, 0) = Localization.SharedState.SumCaption
            For i = 1 To _columnCount
                GetGridSystem(Me)(ColumnCount + 1, i) = RowValues(i)
            Next
        Else
            GetGridSystem(Me)(ColumnCount + 1, 0) = ""
            For i = 1 To _columnCount
                GetGridSystem(Me)(ColumnCount + 1, i) = ""
            Next
        End If

        GetFgSchedule(Me).Clear()
        For i = 1 To _columnCount
            GetFgSchedule(Me)(0, i) = LookupByIndex(204510) & i.ToString()
        Next
        ' The row count comes from parsing the control text set at the top, so the format used
        ' there must give a plain integer.
        For j = 1 To CInt(GetNmaschControl(Me).Text)
            GetFgSchedule(Me)(j, 0) = LookupByIndex(115708) & j.ToString()
        Next
        ' Every schedule row starts with the identity order 1, 2, …, _columnCount.
        For i = 1 To CInt(GetNmaschControl(Me).Text)
            For j = 1 To _columnCount
                GetFgSchedule(Me)(i, j) = j.ToString()
            Next
        Next

        With CType(GetGridSystem(Me), C1FlexGrid)
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            For i = 1 To .Cols.Count - 1
                .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
        End With

        With CType(GetGridSystem(Me), C1FlexGrid)
            ' e covers the whole caption row and g the whole caption column, and both get the
            ' accent background with blue text.
            e = GetGridSystem(Me).GetCellRange(0, 0, 0, .Cols.Count - 1)
            e.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            e.StyleNew.ForeColor = Color.Blue
            g = GetGridSystem(Me).GetCellRange(0, 0, .Rows.Count - 1, 0)
            g.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            g.StyleNew.ForeColor = Color.Blue
        End With

        GetList1(Me).Rows.Count = 0
        GetList1(Me).Cols.Count = _columnCount + 1
        ' The Gantt chart is reset and then redrawn, and SelectedIndex is set to -1 before the
        ' columns are resized.
        ResetGantt(GetPomGantt1(Me))
        RefreshGantt(GetPomGantt1(Me))
        SelectedIndex = -1
        ResizeGridColumns(Nothing, Nothing)
    End Sub
End Class
End Namespace
