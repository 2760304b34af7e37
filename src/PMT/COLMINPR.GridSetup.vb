' Builds a square grid from the count typed into txtInput, laying out numbered headers on row 0
' and column 0, per-column widths along row 2 and spacings down column 1. FormatGridCells rebuilds
' the grid's content and sizing, while the Resize handler only recomputes the column widths using
' the _columnCount that FormatGridCells last stored.
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow

Namespace PMT
Partial Public Class COLMINPR
    Inherits System.Windows.Forms.Form

    Private Sub FormatGridCells()
        Dim i As Integer
        Dim b As CellRange

        ' Rows and columns are count + 3, so item i sits at index i + 2; for example, a count of 4
        ' gives 7 rows, with item cells at indexes 3 to 6.
        _columnCount = CInt(txtInput.Text)
        pmat.Cols.Count = _columnCount + 3
        pmat.Rows.Count = _columnCount + 3
        pmat.BeginUpdate()
        pmat.Clear(ClearFlags.Content)

        With pmat
            For i = 0 To .Cols.Count - 1
                .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
            .Cols(0).Width = 120
            .Cols(1).Width = 100
            .Cols(2).Width = 100
            ' Up to 9 items share the width left after the three leading columns (320 pixels);
            ' from 10 on, each column gets a tenth of it. For example, a client width of 820 with
            ' a count of 5 gives each column 100 pixels.
            If _columnCount < 10 Then
                For i = 3 To .Cols.Count - 1
                    .Cols(i).Width = CInt((.ClientSize.Width - 320) / _columnCount)
                Next
            Else
                For i = 3 To .Cols.Count - 1
                    .Cols(i).Width = CInt((.ClientSize.Width - 320) / 10)
                Next
            End If
        End With

        For i = 1 To _columnCount
            pmat(2, i + 2) = Format(_columnWidths(i), "")
        Next
        For i = 1 To _columnCount
            pmat(i + 2, 1) = Format(_columnSpacings(i), "")
        Next

        pmat(0, 0) = Localization.SharedState.CornerHeaderText
        pmat(0, 1) = Localization.SharedState.FirstColumnHeaderText
        pmat(0, 2) = Localization.SharedState.EmptyGridMessage
        For i = 3 To _columnCount + 2
            pmat(0, i) = Format(i - 2, "")
        Next
        pmat(1, 0) = Localization.SharedState.FirstRowHeaderText
        pmat(2, 0) = Localization.SharedState.SecondRowHeaderText
        For i = 3 To _columnCount + 2
            pmat(i, 0) = Format(i - 2, "")
        Next

        ' Tints the width cells in row 2 and the spacing cells in column 1, the cells filled from
        ' _columnWidths and _columnSpacings.
        b = pmat.GetCellRange(2, 3, 2, _columnCount + 2)
        b.StyleNew.BackColor = SystemColors.Info
        b = pmat.GetCellRange(3, 1, _columnCount + 2, 1)
        b.StyleNew.BackColor = SystemColors.Info
        pmat.EndUpdate()
    End Sub

    Private Sub ApplyColumnLayout(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim i As Integer

        With pmat
            For i = 0 To .Cols.Count - 1
                .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
            .Cols(0).Width = 150
            .Cols(1).Width = 100
            .Cols(2).Width = 100
            ' A count of zero, as before the grid is built, falls to the tenth branch, so it never
            ' divides by zero. Here the leading columns take 350 pixels, because column 0 is 150
            ' wide.
            If _columnCount < 10 And _columnCount > 0 Then
                For i = 3 To .Cols.Count - 1
                    .Cols(i).Width = CInt((.ClientSize.Width - 350) / _columnCount)
                Next
            Else
                For i = 3 To .Cols.Count - 1
                    .Cols(i).Width = CInt((.ClientSize.Width - 350) / 10)
                Next
            End If
        End With
    End Sub

End Class
End Namespace
