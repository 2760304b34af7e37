' Sets up the form on load, sends context-menu grid commands to whichever grid opened the menu,
' resets per-run arrays, and copies per-station values from the data grid into working arrays. The
' grid handlers cast the menu's SourceControl to a C1FlexGrid. They pass a row and column extent
' taken either from List1 or from the NPbox count plus one.
Namespace PMT
Partial Public Class FlowGG1BL
    Inherits System.Windows.Forms.Form

    'globale Membervariable
    '------------------------

    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs)
        InitializeChartUtility(Me)
        AppResources.FontDefaults.ActiveView = GetResourceObject(69884)

        If AppResources.FontDefaults.StartMaximized = True Then
            Me.WindowState = FormWindowState.Maximized
        End If

        Me.KeyPreview = True
        flexDaten.Cols.Fixed = 1
        ' Both grid handlers below rely on this shared menu, finding the grid it was opened on
        ' through SourceControl.
        flexDaten.ContextMenuStrip = ContextMenuStrip1
    End Sub

    Private Sub ApplyDataGridFormat(ByVal sender As Object, ByVal e As EventArgs)
        ApplyChartUtilityValue(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), GetResourceObject(2540))
    End Sub

    Private Sub ApplyListGridFormat(ByVal sender As Object, ByVal e As EventArgs)
        ApplyChartUtilityOption(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), GetResourceObject(2540))
    End Sub

    Private Sub FillGridCells(ByVal sender As Object, ByVal e As EventArgs)
        Dim rowCount As Integer
        Dim colCount As Integer

        If ContextMenuStrip1.SourceControl.Name <> GetResourceObject(32502) Then
            ' Val reads NPbox leniently, so "5" gives 6 rows and non-numeric text gives 0, which
            ' makes a single row.
            rowCount = CInt(Val(NPbox.Text) + 1)
            colCount = flexDaten.Cols.Count
        Else
            rowCount = List1.Rows.Count
            colCount = List1.Cols.Count
        End If

        ApplyChartUtilityRange(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
    End Sub

    Private Sub UpdateResultGrid(ByVal sender As Object, ByVal e As EventArgs)
        Dim rowCount As Integer
        Dim colCount As Integer

        ' The name is checked against resource 31264, not the 32502 used in FillGridCells.
        If ContextMenuStrip1.SourceControl.Name <> GetResourceObject(31264) Then
            rowCount = CInt(Val(NPbox.Text) + 1)
            colCount = flexDaten.Cols.Count
        Else
            rowCount = List1.Rows.Count
            colCount = List1.Cols.Count
        End If

        ProcessChartUtilityRange(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
    End Sub

    Private Sub ClearResults()
        ' Array.Clear sets each element back to its default and keeps every array's length.
        Array.Clear(PreviousBuffers, 0, PreviousBuffers.Length)
        Array.Clear(Entries, 0, Entries.Length)
        Array.Clear(blockiert, 0, blockiert.Length)
        Array.Clear(leer, 0, leer.Length)
        Array.Clear(busy, 0, busy.Length)
    End Sub

    Public Sub datenholen()
        Dim I As Integer
        Dim cv As Double

        For I = 1 To AnzStat
            Means(I) = CDbl(flexDaten(I, ColZeit))
            ' Each value read is also kept in a second array, such as myorg, mttforg or mttrorg,
            ' so the grid values survive later changes to the working arrays.
            myorg(I) = Means(I)
            cv = CDbl(flexDaten(I, ColCV))
            ' The grid holds the plain coefficient, and its square is stored, so 0.5 becomes 0.25.
            CoefficientsOfVariation(I) = cv ^ 2
            CvValues(I) = CoefficientsOfVariation(I)
            MeanTimeToFailure(I) = CDbl(flexDaten(I, ColMTTF))
            mttforg(I) = MeanTimeToFailure(I)
            MeanTimeToRepair(I) = CDbl(flexDaten(I, ColMTTR))
            mttrorg(I) = MeanTimeToRepair(I)
            Simulieren(I) = CInt(flexDaten(I, ColSimul))
        Next I

        ' Only AnzStat − 1 rows are read: with 4 stations, Puff(1) to Puff(3) are filled and row
        ' 4's ColPuf cell is ignored.
        For I = 1 To AnzStat - 1
            Puff(I) = CDbl(flexDaten(I, ColPuf))
        Next I
    End Sub

End Class
End Namespace
