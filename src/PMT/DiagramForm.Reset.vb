' Resets the form to a blank state by zeroing the block values, emptying the data, constant and
' list grids, and removing the chart series.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class DiagramForm
    Inherits System.Windows.Forms.Form

    Sub AllesInit()
        For GroupVorj As Integer = 1 To 2
            For ProdVorj As Integer = 1 To 3
                For Monat As Integer = 1 To 24
                    ' The loops start at 1, so only positions 1–2, 1–3 and 1–24 are zeroed.
                    BlockValues(GroupVorj, ProdVorj, Monat) = 0.0
                Next
            Next
        Next

        ' ClearFlags.Content erases cell values but keeps cell styles.
        Daten0.Clear(ClearFlags.Content)
        Daten1.Clear(ClearFlags.Content)
        Daten2.Clear(ClearFlags.Content)
        Konstanten0.Clear(ClearFlags.Content)
        Konstanten1.Clear(ClearFlags.Content)
        Konstanten2.Clear(ClearFlags.Content)

        List1.Rows.Count = 0
        List20.Rows.Count = 0
        List21.Rows.Count = 0

        ' Each data and constant grid is restored to 20 rows after clearing.
        Daten0.Rows.Count = 20
        Daten1.Rows.Count = 20
        Daten2.Rows.Count = 20
        Konstanten0.Rows.Count = 20
        Konstanten1.Rows.Count = 20
        Konstanten2.Rows.Count = 20

        FlexChart1.Series.Clear()
    End Sub

End Class
End Namespace
