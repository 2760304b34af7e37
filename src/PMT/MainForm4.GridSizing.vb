' Sizes and refills the form's grids, and rebuilds them when the row-count (NA) or column-count
' (NB) box loses focus. Each leave handler saves the previous labels and values, then reads and
' clamps the new count. It redraws either the network picture or a computed layout, depending on
' FlexGridHelpers.ShowNetwork, then calls ResetMatrix and PopulateGrid. PopulateGrid and
' ResizeColumns read the same _columnCount and make the same redraw choice. SumProducts reads two
' cell matrices over the current row and column counts.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer

Namespace PMT
    Partial Public Class MainForm4
        Inherits System.Windows.Forms.Form

        Private _auxCounter As Integer

        ''' <summary>
        ''' Adds _cellValues times _cellValues2 for each cell in rows 1 to _rowCount and columns 1
        ''' to _columnCount, skipping cells whose _cellValues entry is 9990. For example, a cell
        ''' holding 3 and 4 adds 12. The loop counters are the fields _columnIndex2 and
        ''' _columnIndex3, so calling this changes them.
        ''' </summary>
        Private Function SumProducts() As Integer
            Dim total As Integer
            total = 0
            For _columnIndex2 = 1 To _rowCount
                For _columnIndex3 = 1 To _columnCount
                    If GetMatrixValue(_cellValues, _columnIndex2, _columnIndex3) <> 9990 Then
                        total = total + GetMatrixValue(_cellValues, _columnIndex2, _columnIndex3) * GetMatrixValue(_cellValues2, _columnIndex2, _columnIndex3)
                    End If
                Next
            Next
            Return total
        End Function

        Private Sub PopulateGrid(ByVal sender As Object, ByVal e As EventArgs)
            Dim size As Size
            Dim col As Integer
            Dim column As Object

            ' The left sizer grid's first row gets height round(2*Ratio36+3), and its first column
            ' gets 60% of the form width, so a 1000-pixel form gives 600.
            SetRowSize(GetRowAt(GetGridRows(GetSizerGrid(GetLeftSizer(Me))), 0), CInt(RoundValue(2 * Geometry.UiDefaults.Ratio36 + 3)))
            column = GetColumnAt(GetGridColumns2(GetSizerGrid(GetLeftSizer(Me))), 0)
            size = GetFormSize(Me)
            SetColumnSize(column, CInt(RoundValue(size.Width * 0.6)))

            Dim locationGrid As C1FlexGrid = CType(GetLocationGrid(Me), C1FlexGrid)
            ' The location and supply grids each get _columnCount+4 columns that share the client
            ' width equally. With _columnCount 3 and a 700-pixel client area, each of the 7
            ' columns is 100 wide.
            SetColumnCount(GetGridColumns(locationGrid), _columnCount + 4)
            For col = 0 To GetColumnCount(GetGridColumns(locationGrid)) - 1
                column = GetColumnAt2(GetGridColumns(locationGrid), col)
                size = GetClientSize(locationGrid)
                SetColumnWidth(column, CInt(RoundValue(size.Width / GetColumnCount(GetGridColumns(locationGrid)))))
                SetTextAlignment(GetColumnAt2(GetGridColumns(locationGrid), col), TextAlignEnum.CenterCenter)
                SetFixedTextAlignment(GetColumnAt2(GetGridColumns(locationGrid), col), TextAlignEnum.CenterCenter)
            Next
            locationGrid = Nothing

            size = GetClientSize(GetSupplyGrid(Me))

            Dim supplyGrid As C1FlexGrid = CType(GetSupplyGrid(Me), C1FlexGrid)
            SetColumnCount(GetGridColumns(supplyGrid), _columnCount + 4)
            For col = 0 To GetColumnCount(GetGridColumns(supplyGrid)) - 1
                column = GetColumnAt2(GetGridColumns(supplyGrid), col)
                size = GetClientSize(supplyGrid)
                SetColumnWidth(column, CInt(RoundValue(size.Width / GetColumnCount(GetGridColumns(supplyGrid)))))
                SetTextAlignment(GetColumnAt2(GetGridColumns(supplyGrid), col), TextAlignEnum.CenterCenter)
                SetFixedTextAlignment(GetColumnAt2(GetGridColumns(supplyGrid), col), TextAlignEnum.CenterCenter)
            Next
            supplyGrid = Nothing

            ' The demand list has one column stretched to its full client width.
            Dim demandGrid As C1FlexGrid = CType(GetDemandList(Me), C1FlexGrid)
            column = GetColumnAt2(GetGridColumns(demandGrid), 0)
            size = GetClientSize(demandGrid)
            SetColumnWidth(column, size.Width)
            demandGrid = Nothing

            ' Any exception from drawing is caught here, so the AddFlow sizing below still runs.
            Try
                If Global.Helpers.FlexGridHelpers.ShowNetwork Then
                    NetzBild()
                Else
                    ComputeLayout()
                    Bild()
                End If
            Catch ex As Exception
            End Try

            ' AddFlow takes the demand list's width and the supply grid's height, and auto-size is
            ' turned off so those sizes hold.
            SetControlWidth(GetAddFlow(Me), GetControlWidth(GetDemandList(Me)))
            SetControlHeight(GetAddFlow(Me), GetControlHeight(GetSupplyGrid(Me)))
            SetUserControlAutoSize(GetAddFlow(Me), False)
        End Sub

        ''' <summary>
        ''' On a sizer change only the demand column is refitted and the picture redrawn.
        ''' ComputeLayout is not rerun, so the existing layout is reused.
        ''' </summary>
        Private Sub ResizeColumns(ByVal sender As Object, ByVal e As C1SizerEventArgs)
            Dim demandGrid As C1FlexGrid = CType(GetDemandList(Me), C1FlexGrid)
            SetColumnWidth(GetColumnAt2(GetGridColumns(demandGrid), 0), GetClientSize(demandGrid).Width)
            demandGrid = Nothing

            If Global.Helpers.FlexGridHelpers.ShowNetwork Then
                NetzBild()
            Else
                Bild()
            End If
        End Sub

        Private Sub OnNaBoxLeave(ByVal sender As Object, ByVal e As EventArgs) Handles NABox.Leave
            Dim i As Integer

            SetControlEnabled(GetActionButton(Me), True)
            ClearGrid(GetSupplyGrid(Me), ClearFlags.All)
            ClearGrid(GetLocationGrid(Me), ClearFlags.All)
            IsLoaded = False

            ' This still uses the row count from before the edit, so values past the old rows, up
            ' to index 31, are zeroed.
            For i = _rowCount + 1 To 31
                ColumnValues(i) = 0
            Next

            ClearArrayRange(_backupValues, 0, _backupValues.Length)
            ClearArrayRange(_columnValues, 0, _columnValues.Length)
            ClearArrayRange(_captionTexts, 0, _captionTexts.Length)
            ClearArrayRange(_columnLabels2, 0, _columnLabels2.Length)

            ' The old BaseOffset and ItemCount go to _maxIndex and _limitY. LabelTexts supplies
            ' row captions at 1 to _rowCount, followed by column labels from _rowCount+1 onward.
            _maxIndex = BaseOffset
            _limitY = ItemCount

            For i = 1 To _rowCount
                _captionTexts(i) = DirectCast(DirectCast(Geometry.UiDefaults.LabelTexts, Object())(i), String)
                _backupValues(i) = ColumnValues(i)
            Next

            For i = 1 To _maxColumn
                _columnLabels2(i) = DirectCast(DirectCast(Geometry.UiDefaults.LabelTexts, Object())(_rowCount + i), String)
                _columnValues(i) = ColumnIndices(i)
            Next

            ' BaseOffset keeps the rounded value before clamping, so typing 12 leaves BaseOffset
            ' at 12 while _rowCount becomes 10.
            _rowCount = CInt(RoundValue(ParseNumber(GetTextBoxText(GetNaBox(Me)))))
            BaseOffset = _rowCount

            ' Above 10 the count is clamped and processing continues. Below 2 it is set to 2, the
            ' box is updated, and the handler exits without redrawing.
            If _rowCount >= 2 Then
                If _rowCount > 10 Then
                    _rowCount = 10
                    ForwardCellUpdate(GetNaBox(Me), 10, Localization.SharedState.NaDefault)
                End If
            Else
                _rowCount = 2
                ForwardCellValue(GetNaBox(Me), 2, Localization.SharedState.NaDefault)
                Exit Sub
            End If

            _auxCounter = 0
            NamenAktualisieren()

            ' In the layout branch NamenAktualisieren runs a second time before ComputeLayout.
            If Global.Helpers.FlexGridHelpers.ShowNetwork Then
                GraphDatenErzeugen()
                NetzBild()
            Else
                NamenAktualisieren()
                ComputeLayout()
                Bild()
            End If

            ResetMatrix()
            PopulateGrid()
        End Sub

        Private Sub OnNbBoxLeave(ByVal sender As Object, ByVal e As EventArgs) Handles NBBox.Leave
            Dim i As Integer

            SetControlEnabled(GetActionButton(Me), True)
            ClearGrid(GetSupplyGrid(Me), ClearFlags.All)
            ClearGrid(GetLocationGrid(Me), ClearFlags.All)
            IsLoaded = False

            For i = _maxColumn + 1 To 31
                ColumnIndices(i) = 0
            Next

            ClearArrayRange(_backupValues, 0, _backupValues.Length)
            ClearArrayRange(_columnValues, 0, _columnValues.Length)
            ClearArrayRange(_captionTexts, 0, _captionTexts.Length)
            ClearArrayRange(_columnLabels2, 0, _columnLabels2.Length)

            _maxIndex = BaseOffset
            _limitY = ItemCount

            For i = 1 To _rowCount
                _captionTexts(i) = DirectCast(DirectCast(Geometry.UiDefaults.LabelTexts, Object())(i), String)
                _backupValues(i) = ColumnValues(i)
            Next

            ' The loop counter is the field _columnIndex3, the same one SumProducts uses.
            For _columnIndex3 = 1 To _maxColumn
                _columnLabels2(_columnIndex3) = DirectCast(DirectCast(Geometry.UiDefaults.LabelTexts, Object())(_rowCount + _columnIndex3), String)
                _columnValues(_columnIndex3) = ColumnIndices(_columnIndex3)
            Next

            ' The text is parsed as an integer without rounding, and ItemCount keeps the unclamped
            ' value.
            _columnCount = ParseInteger(GetTextBoxText(GetNbBox(Me)))
            ItemCount = _columnCount

            ' Unlike the row box, a value above 15 is clamped, written back, and the handler
            ' exits, as it does for any value below 2. Only counts from 2 to 15 reach the updates
            ' below.
            If _columnCount >= 2 Then
                If _columnCount > 15 Then
                    _columnCount = 15
                    ForwardCellUpdate(GetNbBox(Me), 15, Localization.SharedState.NbDefault)
                    Exit Sub
                End If
            Else
                _columnCount = 2
                ForwardCellValue(GetNbBox(Me), 2, Localization.SharedState.NbDefault)
                Exit Sub
            End If

            ' TotalColumnCount matches the _columnCount+4 columns that PopulateGrid gives the
            ' location and supply grids.
            TotalColumnCount = _columnCount + 4
            _maxColumn = _columnCount
            HasErrors = False

            If Global.Helpers.FlexGridHelpers.ShowNetwork Then
                GraphDatenErzeugen()
                NetzBild()
            Else
                NamenAktualisieren()
                ComputeLayout()
                Bild()
            End If

            ResetMatrix()
            PopulateGrid()
        End Sub
    End Class
End Namespace
