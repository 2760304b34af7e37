' Builds and formats the form's grids from the count typed into NAUF, and routes the grid
' context-menu commands. When NAUF loses focus, PopulateGrid3 stores the count in _columnCount,
' sizes and labels GridSystem, fgSchedule and List1, clears the status and Gantt chart, then calls
' ResizeGridColumns. ResizeGridColumns also runs on every form resize and reads the same
' _columnCount, falling back to 10 while it is still zero. The menu handlers pass whichever grid
' opened ContextMenuStrip1 to the export, print and clipboard routines.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class NEHnonPertub
    Inherits System.Windows.Forms.Form

#Region "Subroutines"


    Private Sub ResizeGridColumns(sender As Object, e As EventArgs) Handles MyBase.Resize

        Dim colDivisor As Integer
        Dim cridx As Integer

        ' The sizer row is made tall enough for the header row, ColumnCount rows and the result
        ' row; any exception is swallowed so the widths below are still set.
        Try
            C1Sizer1.Grid.Rows(1).Size = GridSystem.Rows(0).HeightDisplay * (ColumnCount + 2)
        Catch ex As Exception
        End Try

        If _columnCount = 0 Then
            _columnCount = 10
        End If
        ' The divisor is capped at 20, so at most 20 columns share the width. For example, a
        ' client width of 1150 with 10 columns gives (1150 - 150) / 10 = 100 per column.
        colDivisor = Math.Min(_columnCount, 20)

        With GridSystem
            'first set the width of the first column
            .Cols(0).Width = 150

            'then set the rest of the columns width
            For cridx = 1 To .Cols.Count - 1
                .Cols(cridx).Width = CInt((.ClientSize.Width - 150) / colDivisor)
            Next cridx
        End With

        With List1
            .Cols(0).Width = 150
            For cridx = 1 To .Cols.Count - 1
                .Cols(cridx).Width = CInt((.ClientSize.Width - 150) / colDivisor)
            Next cridx
        End With

        With fgSchedule
            For cridx = 1 To .Cols.Count - 1
                ' Every fgSchedule column takes the width of that grid's first column.
                .Cols(cridx).Width = .Cols(0).Width
            Next cridx
        End With

    End Sub


    Private Sub PopulateGrid3(sender As Object, e As EventArgs) Handles NAUF.LostFocus

        Dim cidx As Integer
        Dim ridx As Integer
        Dim rng As CellRange

        ' Val reads only a leading number, so empty or non-numeric text gives 0.
        _columnCount = CInt(Val(Nauf.Text))
        ' A count above 20 is passed to DispatchGridCellChange as 20. A count of zero or less
        ' resets the field and the text box to 3. Both cases leave before anything is rebuilt.
        If _columnCount > 0 Then
            If _columnCount > 20 Then
                DispatchGridCellChange(Nauf, 20, "")
                Exit Sub
            End If
        Else
            _columnCount = 3
            ApplyGridCellChange(Nauf, 3, "")
            Nauf.Text = Format(3, "")
            Exit Sub
        End If

        Button1.Enabled = True
        Button1.Text = LookupByIndex(32438)

        ' GridSystem gets one header row, ColumnCount data rows and one final row for results.
        GridSystem.Rows.Count = ColumnCount + 2
        GridSystem(0, 0) = Localization.SharedState.CornerLabel
        For cidx = 1 To ColumnCount
            GridSystem(cidx, 0) = Localization.SharedState.RowLabel & "" & Format(cidx, "")
        Next cidx

        GridSystem.Cols.Count = _columnCount + 1
        For cidx = 1 To _columnCount
            GridSystem(0, cidx) = cidx.ToString()
        Next cidx

        For cidx = _columnCount + 1 To GridSystem.Cols.Count - 1
            GridSystem(0, cidx) = ""
            For ridx = 1 To ColumnCount
                GridSystem(ridx, cidx) = ""
            Next ridx
        Next cidx

        ' The final row shows RowValues only when export is enabled; otherwise it is blanked.
        If IsExportEnabled Then
            GridSystem(ColumnCount + 1, 0) = Localization.SharedState.ResultLabel
            For cidx = 1 To _columnCount
                GridSystem(ColumnCount + 1, cidx) = RowValues(cidx)
            Next cidx
        Else
            GridSystem(ColumnCount + 1, 0) = ""
            For cidx = 1 To _columnCount
                GridSystem(ColumnCount + 1, cidx) = ""
            Next cidx
        End If

        fgSchedule.Clear()
        For cidx = 1 To _columnCount
            fgSchedule(0, cidx) = "" & cidx.ToString()
        Next cidx
        ' fgSchedule gets one row per Nmasch entry. CInt throws if that text is not numeric.
        For ridx = 1 To CInt(Nmasch.Text)
            fgSchedule(ridx, 0) = "" & ridx.ToString()
        Next ridx
        For ridx = 1 To CInt(Nmasch.Text)
            For cidx = 1 To _columnCount
                ' Each schedule cell starts with its column number, so with 3 columns every row
                ' reads 1, 2, 3.
                fgSchedule(ridx, cidx) = cidx.ToString()
            Next cidx
        Next ridx

        With GridSystem
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            For cidx = 1 To .Cols.Count - 1
                .Cols(cidx).TextAlign = TextAlignEnum.CenterCenter
                .Cols(cidx).TextAlignFixed = TextAlignEnum.CenterCenter
            Next cidx
        End With

        With GridSystem
            ' The header row and header column get the accent background and blue text.
            rng = GridSystem.GetCellRange(0, 0, 0, .Cols.Count - 1)
            rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            rng.StyleNew.ForeColor = Color.Blue
            rng = GridSystem.GetCellRange(0, 0, .Rows.Count - 1, 0)
            rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            rng.StyleNew.ForeColor = Color.Blue
        End With

        StatusLabel.Text = ""
        List1.Rows.Count = 0
        List1.Cols.Count = _columnCount + 1
        ResetGantt(PomGantt1)
        RefreshGantt(PomGantt1)
        List1.Rows.Count = 0
        SelectedIndex = -1
        ' Widths are recomputed after the column counts change.
        ResizeGridColumns(Nothing, Nothing)

    End Sub


    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ' SourceControl is the grid the menu was opened on. The cast expects it to be a
        ' C1FlexGrid.
        ProcessGridEventB(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
        ProcessGridEventC(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click

        Dim rowCount As Integer
        Dim colCount As Integer

        If ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = List1.Rows.Count
            colCount = List1.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = GridSystem.Rows.Count
            colCount = GridSystem.Cols.Count
        End If

        ProcessGridIndexD(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)

    End Sub

#End Region


End Class
End Namespace
