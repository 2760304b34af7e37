' Sets up the layout of the form's nine grids, runs the example menu items, and reacts to edits of
' two numeric text boxes. InitializeGridLayouts pairs a BeginGridUpdate on every grid at its start
' with an EndGridUpdate on every grid at its end, and sets column alignment and widths in between.
' The two Validated handlers keep their box within a fixed range. Only an in-range entry is stored
' in ItemLimit or LayerCount, after which all nine grids are emptied, DatenAufbau rebuilds them
' and the chart's series are cleared. Each example menu item passes its own number to Beispiel.
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart


Namespace PMT
Partial Public Class DiagramForm
    Inherits Form


    Private Sub InitializeGridLayouts(sender As Object, e As EventArgs)
        Dim colIndex As Integer
        Dim gridData0 As C1FlexGrid
        Dim lastCol0 As Integer
        Dim gridData1 As C1FlexGrid
        Dim lastCol1 As Integer
        Dim gridData2 As C1FlexGrid
        Dim lastCol2 As Integer
        Dim listGrid1 As C1FlexGrid
        Dim listGrid20 As C1FlexGrid
        Dim lastCol20 As Integer
        Dim listGrid21 As C1FlexGrid
        Dim lastCol21 As Integer
        Dim clientSz As Size

        ' All nine grids are opened for update here, so the layout changes below sit between these
        ' calls and the matching EndGridUpdate calls at the end of the method.
        BeginGridUpdate(GetDataGroup0(Me))
        BeginGridUpdate(GetDataGroup1(Me))
        BeginGridUpdate(GetDataGroup2(Me))
        BeginGridUpdate(GetConstantsGroup0(Me))
        BeginGridUpdate(GetConstantsGroup1(Me))
        BeginGridUpdate(GetConstantsGroup2(Me))
        BeginGridUpdate(GetList1(Me))
        BeginGridUpdate(GetList20(Me))
        BeginGridUpdate(GetList21(Me))

        gridData0 = CType(GetDataGroup0(Me), C1FlexGrid)
        lastCol0 = GetGridColumnCount(GetGridColumns(gridData0)) - 1
        ' Every column is centred in both normal and fixed cells and gets an equal share of the
        ' client width. For example, a 300-pixel-wide grid with 4 columns gives each column 75
        ' pixels.
        For colIndex = 0 To lastCol0
            SetCellTextAlign(GetGridColumnAt(GetGridColumns(gridData0), colIndex), TextAlignEnum.CenterCenter)
            SetCellTextAlignFixed(GetGridColumnAt(GetGridColumns(gridData0), colIndex), TextAlignEnum.CenterCenter)
            Dim col0 As Object = GetGridColumnAt(GetGridColumns(gridData0), colIndex)
            ' The client size and column count are read again on each pass. The same division is
            ' repeated for every column rather than computed once.
            clientSz = GetClientSize(gridData0)
            SetGridColumnWidth(col0, CInt(RoundValue(clientSz.Width / GetGridColumnCount(GetGridColumns(gridData0)))))
        Next
        EndGridUpdate(gridData0)
        gridData0 = Nothing

        gridData1 = CType(GetDataGroup1(Me), C1FlexGrid)
        lastCol1 = GetGridColumnCount(GetGridColumns(gridData1)) - 1
        For colIndex = 0 To lastCol1
            SetCellTextAlign(GetGridColumnAt(GetGridColumns(gridData1), colIndex), TextAlignEnum.CenterCenter)
            SetCellTextAlignFixed(GetGridColumnAt(GetGridColumns(gridData1), colIndex), TextAlignEnum.CenterCenter)
            Dim col1 As Object = GetGridColumnAt(GetGridColumns(gridData1), colIndex)
            clientSz = GetClientSize(gridData1)
            SetGridColumnWidth(col1, CInt(RoundValue(clientSz.Width / GetGridColumnCount(GetGridColumns(gridData1)))))
        Next
        EndGridUpdate(gridData1)
        gridData1 = Nothing

        gridData2 = CType(GetDataGroup2(Me), C1FlexGrid)
        lastCol2 = GetGridColumnCount(GetGridColumns(gridData2)) - 1
        For colIndex = 0 To lastCol2
            SetCellTextAlign(GetGridColumnAt(GetGridColumns(gridData2), colIndex), TextAlignEnum.CenterCenter)
            SetCellTextAlignFixed(GetGridColumnAt(GetGridColumns(gridData2), colIndex), TextAlignEnum.CenterCenter)
            Dim col2 As Object = GetGridColumnAt(GetGridColumns(gridData2), colIndex)
            clientSz = GetClientSize(gridData2)
            SetGridColumnWidth(col2, CInt(RoundValue(clientSz.Width / GetGridColumnCount(GetGridColumns(gridData2)))))
        Next
        EndGridUpdate(gridData2)
        gridData2 = Nothing

        ' In all three constants grids, column 0 is set to zero width and columns 1 to 3 share the
        ' remaining space by star widths taken from resource objects. This split assumes the grids
        ' have at least four columns.
        Dim constGrid0 As Object = GetConstantsGroup0(Me)
        SetGridColumnWidth(GetGridColumnAt(GetGridColumns(constGrid0), 0), 0)
        SetColumnStarWidth(GetGridColumnAt(GetGridColumns(constGrid0), 1), GetResourceObject(5354))
        SetColumnStarWidth(GetGridColumnAt(GetGridColumns(constGrid0), 2), GetResourceObject(34664))
        SetColumnStarWidth(GetGridColumnAt(GetGridColumns(constGrid0), 3), GetResourceObject(113488))
        EndGridUpdate(constGrid0)

        Dim constGrid1 As Object = GetConstantsGroup1(Me)
        SetGridColumnWidth(GetGridColumnAt(GetGridColumns(constGrid1), 0), 0)
        SetColumnStarWidth(GetGridColumnAt(GetGridColumns(constGrid1), 1), GetResourceObject(5354))
        SetColumnStarWidth(GetGridColumnAt(GetGridColumns(constGrid1), 2), GetResourceObject(34664))
        SetColumnStarWidth(GetGridColumnAt(GetGridColumns(constGrid1), 3), GetResourceObject(113488))
        EndGridUpdate(constGrid1)

        Dim constGrid2 As Object = GetConstantsGroup2(Me)
        SetGridColumnWidth(GetGridColumnAt(GetGridColumns(constGrid2), 0), 0)
        ' Constants group 2 also marks column 0 as not visible, on top of giving it zero width
        ' like the other two constants grids.
        SetRowColVisible(GetGridColumnAt(GetGridColumns(constGrid2), 0), False)
        SetColumnStarWidth(GetGridColumnAt(GetGridColumns(constGrid2), 1), GetResourceObject(5354))
        SetColumnStarWidth(GetGridColumnAt(GetGridColumns(constGrid2), 2), GetResourceObject(34664))
        SetColumnStarWidth(GetGridColumnAt(GetGridColumns(constGrid2), 3), GetResourceObject(113488))
        EndGridUpdate(constGrid2)

        ' List 1 only resizes its first column to the full client width, so any other columns keep
        ' their current width.
        listGrid1 = CType(GetList1(Me), C1FlexGrid)
        Dim firstCol As Object = GetGridColumnAt(GetGridColumns(listGrid1), 0)
        clientSz = GetClientSize(listGrid1)
        SetGridColumnWidth(firstCol, clientSz.Width)
        EndGridUpdate(listGrid1)
        listGrid1 = Nothing

        ' List 20 and list 21 get equal column widths by the same client-width division as the
        ' data grids, but their alignment is left unchanged.
        listGrid20 = CType(GetList20(Me), C1FlexGrid)
        lastCol20 = GetGridColumnCount(GetGridColumns(listGrid20)) - 1
        For colIndex = 0 To lastCol20
            Dim col20 As Object = GetGridColumnAt(GetGridColumns(listGrid20), colIndex)
            clientSz = GetClientSize(listGrid20)
            SetGridColumnWidth(col20, CInt(RoundValue(clientSz.Width / GetGridColumnCount(GetGridColumns(listGrid20)))))
        Next
        EndGridUpdate(listGrid20)
        listGrid20 = Nothing

        listGrid21 = CType(GetList21(Me), C1FlexGrid)
        lastCol21 = GetGridColumnCount(GetGridColumns(listGrid21)) - 1
        For colIndex = 0 To lastCol21
            Dim col21 As Object = GetGridColumnAt(GetGridColumns(listGrid21), colIndex)
            clientSz = GetClientSize(listGrid21)
            SetGridColumnWidth(col21, CInt(RoundValue(clientSz.Width / GetGridColumnCount(GetGridColumns(listGrid21)))))
            EndGridUpdate(listGrid21)
        Next
        listGrid21 = Nothing

        ' Rows of lists 20 and 21 are auto-sized over the full range from cell (0,0) to the last
        ' row and column. This runs after the column widths above are final.
        AutoSizeGridRows(GetList20(Me), 0, 0, GetRowCount(GetGridRows(GetList20(Me))) - 1, GetGridColumnCount(GetGridColumns(GetList20(Me))) - 1, 3, AutoSizeFlags.None)
        AutoSizeGridRows(GetList21(Me), 0, 0, GetRowCount(GetGridRows(GetList21(Me))) - 1, GetGridColumnCount(GetGridColumns(GetList21(Me))) - 1, 3, AutoSizeFlags.None)

        ' These calls close the updates opened at the top of the method, one for each of the nine
        ' grids.
        EndGridUpdate(GetDataGroup0(Me))
        EndGridUpdate(GetDataGroup1(Me))
        EndGridUpdate(GetDataGroup2(Me))
        EndGridUpdate(GetConstantsGroup0(Me))
        EndGridUpdate(GetConstantsGroup1(Me))
        EndGridUpdate(GetConstantsGroup2(Me))
        EndGridUpdate(GetList1(Me))
        EndGridUpdate(GetList20(Me))
        EndGridUpdate(GetList21(Me))
    End Sub

    ''' <summary>
    ''' Each example menu item differs only in the number it passes to Beispiel, from 1 to 4.
    ''' </summary>
    Private Sub OnExample1Click(sender As Object, e As EventArgs) Handles Beispiel1ToolStripMenuItem.Click

        Beispiel(1)

    End Sub


    Private Sub OnExample2Click(sender As Object, e As EventArgs) Handles Beispiel2ToolStripMenuItem.Click

        Beispiel(2)

    End Sub


    Private Sub OnExample3Click(sender As Object, e As EventArgs) Handles Beispiel3ToolStripMenuItem.Click

        Beispiel(3)

    End Sub


    Private Sub OnExample4Click(sender As Object, e As EventArgs) Handles Beispiel4ToolStripMenuItem.Click

        Beispiel(4)

    End Sub


    ''' <summary>
    ''' The entry must lie between 2 and 24. If it is out of range, the limit is shown, the box text
    ''' is replaced with that limit, and the handler exits without storing anything or rebuilding.
    ''' For example, typing 1 puts "2" back into the box, but ItemLimit and the grids stay as they
    ''' were.
    ''' </summary>
    Private Sub OnPerBoxValidated(sender As Object, e As EventArgs) Handles PerBox.Validated

        If ParseStringValue(GetTextBoxText(GetPerBox(Me))) < 2 Then
            ShowMinMessage(GetPerBox(Me), 2, GetResourceObject(6828))
            SetTextBoxText(GetPerBox(Me), IntegerToText(2))
            Exit Sub
        End If

        If ParseStringValue(GetTextBoxText(GetPerBox(Me))) > 24 Then
            ShowMaxMessage(GetPerBox(Me), 24, GetResourceObject(6828))
            SetTextBoxText(GetPerBox(Me), 24.ToString())
            Exit Sub
        End If

        ' An in-range value, including a fractional one such as 12.6, passes through RoundValue
        ' and CInt before being stored. The value is stored before the grids are emptied and
        ' rebuilt.
        ItemLimit = CInt(RoundValue(ParseStringValue(GetTextBoxText(GetPerBox(Me)))))

        ' Each grid's row count is set to zero first, so DatenAufbau fills empty grids rather than
        ' adding to old rows.
        SetRowCount2(GetGridRows(GetDataGroup0(Me)), 0)
        SetRowCount2(GetGridRows(GetDataGroup1(Me)), 0)
        SetRowCount2(GetGridRows(GetDataGroup2(Me)), 0)
        SetRowCount2(GetGridRows(GetConstantsGroup0(Me)), 0)
        SetRowCount2(GetGridRows(GetConstantsGroup1(Me)), 0)
        SetRowCount2(GetGridRows(GetConstantsGroup2(Me)), 0)
        SetRowCount2(GetGridRows(GetList1(Me)), 0)
        SetRowCount2(GetGridRows(GetList20(Me)), 0)
        SetRowCount2(GetGridRows(GetList21(Me)), 0)

        DatenAufbau()

        ' The chart's series are cleared as the last step, after the grids have been rebuilt.
        ClearSeries(CType(GetFlexChart1(Me), FlexChart).Series)
    End Sub


    ''' <summary>
    ''' The same clamping pattern applies with a range of 1 to 3. The message for too-small values
    ''' uses a different resource object from the message for too-large ones.
    ''' </summary>
    Private Sub OnProdBoxValidated(sender As Object, e As EventArgs) Handles ProdBox.Validated

        If ParseStringValue(GetTextBoxText(GetProdBox(Me))) < 1 Then
            ShowMinMessage(GetProdBox(Me), 1, GetResourceObject(101486))
            SetTextBoxText(GetProdBox(Me), IntegerToText(1))
            Exit Sub
        End If

        If ParseStringValue(GetTextBoxText(GetProdBox(Me))) > 3 Then
            ShowMaxMessage(GetProdBox(Me), 3, GetResourceObject(2334))
            SetTextBoxText(GetProdBox(Me), 3.ToString())
            Exit Sub
        End If

        ' An entry such as 2.4 passes both checks and is rounded through RoundValue before it
        ' becomes LayerCount.
        LayerCount = CInt(RoundValue(ParseStringValue(GetTextBoxText(GetProdBox(Me)))))

        ' The same reset-and-rebuild order is used as in OnPerBoxValidated: empty all grids,
        ' rebuild, then clear the chart.
        SetRowCount2(GetGridRows(GetDataGroup0(Me)), 0)
        SetRowCount2(GetGridRows(GetDataGroup1(Me)), 0)
        SetRowCount2(GetGridRows(GetDataGroup2(Me)), 0)
        SetRowCount2(GetGridRows(GetConstantsGroup0(Me)), 0)
        SetRowCount2(GetGridRows(GetConstantsGroup1(Me)), 0)
        SetRowCount2(GetGridRows(GetConstantsGroup2(Me)), 0)
        SetRowCount2(GetGridRows(GetList1(Me)), 0)
        SetRowCount2(GetGridRows(GetList20(Me)), 0)
        SetRowCount2(GetGridRows(GetList21(Me)), 0)

        DatenAufbau()

        ClearSeries(CType(GetFlexChart1(Me), FlexChart).Series)
    End Sub

End Class
End Namespace
