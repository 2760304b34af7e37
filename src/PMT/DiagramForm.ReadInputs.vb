' Copies the numbers a user typed into the form's text boxes and grids into the form's shared
' numeric arrays, so that later code reads arrays rather than controls. The layer count and item
' limit are read first, because they decide how many rows and columns every later step visits. The
' constants grids are walked with a running row cursor, one grid per column index. The data grids
' are read one row per item. The dirty flag is rebuilt along the way from the first cell sample of
' each layer that is read.
Namespace PMT
Partial Public Class DiagramForm
    Inherits Form

    ''' <summary>
    ''' Handles at most three layers and two columns. A layer count above three reads the same as
    ''' three, and a count of one or less still reads layer 1, whose block has no condition. An item
    ''' limit of zero or less skips every per-item loop.
    ''' </summary>
    Sub DatenUebernahme()

        ' idx is reused: first as the zero-based column offset for the constants grids, then as
        ' the one-based item and row number in the data grids.
        Dim idx, row, item As Integer

        ' Passes zero as the row count of the list grid before any input is read.
        Call SetRowCount2(GetGridRows(GetList1(Me)), 0)
        ' The text is parsed and rounded before CInt converts it, and CInt throws an
        ' OverflowException when the value falls outside the Integer range.
        LayerCount = CInt(RoundValue(ParseStringValue(GetTextBoxText(GetProdBox(Me)))))
        ItemLimit = CInt(RoundValue(ParseStringValue(GetTextBoxText(GetPerBox(Me)))))
        ' Both flags start cleared. Only a positive first cell sample of a layer that is read sets
        ' _isDirty again, and _isEnabled stays false for the rest of this method.
        _isDirty = False
        _isEnabled = False

        ' Row cursor for the first constants grid, whose values all come from column 3. Layer 1
        ' fills rows 1 to 6. With three layers, layer 2 sits at rows 8 to 13, layer 3 at rows 15
        ' to 20, the edges at row 22 and the threshold at row 23. With one layer, the edges are at
        ' row 8 and the threshold at row 9.
        idx = 0
        row = 0
        Call GetConstantsGroup0(Me)
        row = row + 1
        ' In these two-index arrays the first index is the column (idx + 1) and the second is the
        ' layer number.
        Call SetArrayValue2(MarginValues, idx + 1, 1, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup0(Me), row, 3))))
        row = row + 1
        Call SetArrayValue2(PhaseValues, idx + 1, 1, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup0(Me), row, 3))))
        row = row + 1
        Call SetArrayValue2(Coefficients, idx + 1, 1, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup0(Me), row, 3))))
        row = row + 1
        Call SetArrayValue2(GainValues, idx + 1, 1, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup0(Me), row, 3))))
        row = row + 1
        Call SetArrayValue2(TiltValues, idx + 1, 1, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup0(Me), row, 3))))
        row = row + 1
        ' row does not advance inside this loop, so the positions of later rows do not depend on
        ' ItemLimit.
        For item = 1 To ItemLimit
            Call SetArrayValue3(CellSamples, idx + 1, 1, item, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup0(Me), row, 3))))
        Next
        ' Only the first sample of a layer decides the dirty flag. A value of zero or less leaves
        ' the flag as it was.
        If ReadArrayValue3(CellSamples, idx + 1, 1, 1) > 0 Then
            _isDirty = True
        End If
        ' One row is stepped over before each further layer block, which is why the cursor moves
        ' twice before the next read.
        If LayerCount > 1 Then
            row = row + 1
            row = row + 1
            Call SetArrayValue2(MarginValues, idx + 1, 2, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup0(Me), row, 3))))
            row = row + 1
            Call SetArrayValue2(PhaseValues, idx + 1, 2, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup0(Me), row, 3))))
            row = row + 1
            Call SetArrayValue2(Coefficients, idx + 1, 2, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup0(Me), row, 3))))
            row = row + 1
            Call SetArrayValue2(GainValues, idx + 1, 2, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup0(Me), row, 3))))
            row = row + 1
            Call SetArrayValue2(TiltValues, idx + 1, 2, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup0(Me), row, 3))))
            row = row + 1
            For item = 1 To ItemLimit
                Call SetArrayValue3(CellSamples, idx + 1, 2, item, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup0(Me), row, 3))))
            Next
            If ReadArrayValue3(CellSamples, idx + 1, 2, 1) > 0 Then
                _isDirty = True
            End If
        End If
        ' The third layer follows the same six-row pattern, starting two rows past the end of
        ' layer 2.
        If LayerCount > 2 Then
            row = row + 1
            row = row + 1
            Call SetArrayValue2(MarginValues, idx + 1, 3, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup0(Me), row, 3))))
            row = row + 1
            Call SetArrayValue2(PhaseValues, idx + 1, 3, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup0(Me), row, 3))))
            row = row + 1
            Call SetArrayValue2(Coefficients, idx + 1, 3, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup0(Me), row, 3))))
            row = row + 1
            Call SetArrayValue2(GainValues, idx + 1, 3, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup0(Me), row, 3))))
            row = row + 1
            Call SetArrayValue2(TiltValues, idx + 1, 3, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup0(Me), row, 3))))
            row = row + 1
            For item = 1 To ItemLimit
                Call SetArrayValue3(CellSamples, idx + 1, 3, item, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup0(Me), row, 3))))
            Next
            If ReadArrayValue3(CellSamples, idx + 1, 3, 1) > 0 Then
                _isDirty = True
            End If
        End If
        ' The edges are stored per item under the column index, not per layer, and are read one
        ' row past the skipped row after the last layer block.
        row = row + 1
        row = row + 1
        For item = 1 To ItemLimit
            Call SetArrayValue2(EdgeValues, idx + 1, item, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup0(Me), row, 3))))
        Next
        row = row + 1
        ' Thresholds holds one value per column, taken from the row after the edge row.
        Thresholds(idx + 1) = ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup0(Me), row, 3)))

        ' The second column reads its constants from a separate grid. Its row cursor restarts at
        ' zero and keeps the same row spacing as the first grid.
        If ColumnCount > 1 Then
            idx = 1
            row = 0
            Call GetConstantsGroup1(Me)
            row = row + 1
            Call SetArrayValue2(MarginValues, idx + 1, 1, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup1(Me), row, 3))))
            row = row + 1
            Call SetArrayValue2(PhaseValues, idx + 1, 1, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup1(Me), row, 3))))
            row = row + 1
            Call SetArrayValue2(Coefficients, idx + 1, 1, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup1(Me), row, 3))))
            row = row + 1
            Call SetArrayValue2(GainValues, idx + 1, 1, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup1(Me), row, 3))))
            row = row + 1
            Call SetArrayValue2(TiltValues, idx + 1, 1, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup1(Me), row, 3))))
            row = row + 1
            For item = 1 To ItemLimit
                Call SetArrayValue3(CellSamples, idx + 1, 1, item, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup1(Me), row, 3))))
            Next
            If ReadArrayValue3(CellSamples, idx + 1, 1, 1) > 0 Then
                _isDirty = True
            End If
            If LayerCount > 1 Then
                row = row + 1
                row = row + 1
                For item = 1 To ItemLimit
                    Call SetArrayValue2(MarginValues, idx + 1, 2, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup1(Me), row, 3))))
                Next
                row = row + 1
                For item = 1 To ItemLimit
                    Call SetArrayValue2(PhaseValues, idx + 1, 2, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup1(Me), row, 3))))
                Next
                row = row + 1
                Call SetArrayValue2(Coefficients, idx + 1, 2, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup1(Me), row, 3))))
                row = row + 1
                Call SetArrayValue2(GainValues, idx + 1, 2, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup1(Me), row, 3))))
                row = row + 1
                Call SetArrayValue2(TiltValues, idx + 1, 2, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup1(Me), row, 3))))
                row = row + 1
                For item = 1 To ItemLimit
                    Call SetArrayValue3(CellSamples, idx + 1, 2, item, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup1(Me), row, 3))))
                Next
                If ReadArrayValue3(CellSamples, idx + 1, 2, 1) > 0 Then
                    _isDirty = True
                End If
            End If
            If LayerCount > 2 Then
                row = row + 1
                row = row + 1
                For item = 1 To ItemLimit
                    Call SetArrayValue2(MarginValues, idx + 1, 3, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup1(Me), row, 3))))
                Next
                row = row + 1
                For item = 1 To ItemLimit
                    Call SetArrayValue2(PhaseValues, idx + 1, 3, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup1(Me), row, 3))))
                Next
                row = row + 1
                Call SetArrayValue2(Coefficients, idx + 1, 3, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup1(Me), row, 3))))
                row = row + 1
                Call SetArrayValue2(GainValues, idx + 1, 3, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup1(Me), row, 3))))
                row = row + 1
                Call SetArrayValue2(TiltValues, idx + 1, 3, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup1(Me), row, 3))))
                row = row + 1
                For item = 1 To ItemLimit
                    Call SetArrayValue3(CellSamples, idx + 1, 3, item, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup1(Me), row, 3))))
                Next
                If ReadArrayValue3(CellSamples, idx + 1, 3, 1) > 0 Then
                    _isDirty = True
                End If
            End If
            row = row + 1
            row = row + 1
            For item = 1 To ItemLimit
                Call SetArrayValue2(EdgeValues, idx + 1, item, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup1(Me), row, 3))))
            Next
            row = row + 1
            For item = 1 To ItemLimit
                Thresholds(idx + 1) = ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup1(Me), row, 3)))
            Next

            ' Volumes are filled only when a second column exists. The first index is the layer,
            ' the second is fixed at 2 and the third at 1. Rows 1, 3 and 5 of the third constants
            ' grid hold the values, again with one row skipped between layers.
            Call GetConstantsGroup2(Me)
            row = 0
            row = row + 1
            Call SetArrayValue3(Volumes, 1, 2, 1, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup2(Me), row, 3))))
            If LayerCount > 1 Then
                row = row + 1
                row = row + 1
                Call SetArrayValue3(Volumes, 2, 2, 1, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup2(Me), row, 3))))
            End If
            If LayerCount > 2 Then
                row = row + 1
                row = row + 1
                Call SetArrayValue3(Volumes, 3, 2, 1, ConvertToSingle(ObjectToText(GetGridCell(GetConstantsGroup2(Me), row, 3))))
            End If
        End If

        ' Data grid rows map one-to-one to items, so row idx fills item idx. Columns 1 to 3 hold
        ' the gain, band and channel values, and columns 4 to 6 hold the block value for layers 1
        ' to 3.
        For idx = 1 To ItemLimit
            Call GetDataGroup0(Me)
            Call SetArrayValue2(Gains, 1, idx, ConvertToSingle(ObjectToText(GetGridCell(GetDataGroup0(Me), idx, 1))))
            Call SetArrayValue2(BandValues, 1, idx, ConvertToSingle(ObjectToText(GetGridCell(GetDataGroup0(Me), idx, 2))))
            Call SetArrayValue2(ChannelValues, 1, idx, ConvertToSingle(ObjectToText(GetGridCell(GetDataGroup0(Me), idx, 3))))
            ' BlockValues is indexed by column, then layer, then item, so this first grid always
            ' writes column 1.
            Call SetArrayValue3(BlockValues, 1, 1, idx, ConvertToSingle(ObjectToText(GetGridCell(GetDataGroup0(Me), idx, 4))))
            If LayerCount > 1 Then
                Call SetArrayValue3(BlockValues, 1, 2, idx, ConvertToSingle(ObjectToText(GetGridCell(GetDataGroup0(Me), idx, 5))))
            End If
            If LayerCount > 2 Then
                Call SetArrayValue3(BlockValues, 1, 3, idx, ConvertToSingle(ObjectToText(GetGridCell(GetDataGroup0(Me), idx, 6))))
            End If
        Next

        ' Uses the same column layout as the first data grid and stores the values under first
        ' index 2. It is read only when a second column exists.
        If ColumnCount > 1 Then
            Call GetDataGroup1(Me)
            For idx = 1 To ItemLimit
                Call SetArrayValue2(Gains, 2, idx, ConvertToSingle(ObjectToText(GetGridCell(GetDataGroup1(Me), idx, 1))))
                Call SetArrayValue2(BandValues, 2, idx, ConvertToSingle(ObjectToText(GetGridCell(GetDataGroup1(Me), idx, 2))))
                Call SetArrayValue2(ChannelValues, 2, idx, ConvertToSingle(ObjectToText(GetGridCell(GetDataGroup1(Me), idx, 3))))
                Call SetArrayValue3(BlockValues, 2, 1, idx, ConvertToSingle(ObjectToText(GetGridCell(GetDataGroup1(Me), idx, 4))))
                If LayerCount > 1 Then
                    Call SetArrayValue3(BlockValues, 2, 2, idx, ConvertToSingle(ObjectToText(GetGridCell(GetDataGroup1(Me), idx, 5))))
                End If
                If LayerCount > 2 Then
                    Call SetArrayValue3(BlockValues, 2, 3, idx, ConvertToSingle(ObjectToText(GetGridCell(GetDataGroup1(Me), idx, 6))))
                End If
            Next
        End If

        ' Deviations are read only when HasOverride is set. Here the first index is the layer, and
        ' grid column n holds layer n for each item row.
        If HasOverride Then
            For idx = 1 To ItemLimit
                Call GetDataGroup2(Me)
                Call SetArrayValue2(Deviations, 1, idx, ConvertToSingle(ObjectToText(GetGridCell(GetDataGroup2(Me), idx, 1))))
                If LayerCount > 1 Then
                    Call SetArrayValue2(Deviations, 2, idx, ConvertToSingle(ObjectToText(GetGridCell(GetDataGroup2(Me), idx, 2))))
                End If
                If LayerCount > 2 Then
                    Call SetArrayValue2(Deviations, 3, idx, ConvertToSingle(ObjectToText(GetGridCell(GetDataGroup2(Me), idx, 3))))
                End If
            Next
        End If

    End Sub

End Class
End Namespace
