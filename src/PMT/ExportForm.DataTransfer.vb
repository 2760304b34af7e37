' Copies the numbers typed into the form's text boxes and grids into the class's numeric arrays.
' It first reads two group sizes and a layer count from text boxes. It then walks three constants
' grids and up to three data grids, converting each cell with ToSingleValue. First-group entries
' fill array columns 1 to _bounds(1), and second-group entries follow directly after, so other
' code indexing these arrays relies on _bounds and _lastHeight being set here first. _isChanged
' and _isValid are reset at the start, and only _isChanged can become True again in this method.
Namespace PMT
    Partial Public Class ExportForm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Every target array must already be dimensioned for up to three members per group and for
        ''' _lastHeight layers; no array is resized here.
        ''' </summary>
        Public Sub DatenUebernahme()
            Dim idx, row, k, col As Integer

            ' Clears the List1 grid's rows, and nothing in this method refills it.
            SetRowCount(GetGridRows(GetList1(Me)), 0)
            ' CInt rounds the parsed Double to the nearest integer with ties to even, so an entry
            ' of 2.5 gives 2 and 3.5 gives 4. A count above 3 still reads only three member blocks
            ' below.
            _bounds(1) = CInt(ValToDouble(GetTextBoxText(GetProdBox(Me))))
            _bounds(2) = CInt(ValToDouble(GetTextBoxText(GetProdBox2(Me))))
            ' The total member count decides how many _floatTable7 rows are read from Daten2 at
            ' the end.
            _columnSum = _bounds(1) + _bounds(2)
            ' This layer count is the upper bound of every k and layer loop below.
            _lastHeight = CInt(ValToDouble(GetTextBoxText(GetPerBox(Me))))
            _isChanged = False
            _isValid = False

            ' idx picks the group row of the target arrays, and row is a cursor into Konstanten0,
            ' whose values are all read from grid column 3. Each member block is six rows: five
            ' scalars followed by one cube row.
            idx = 0
            row = 0
            GetKonstanten0(Me)
            row = row + 1
            _floatTable5(idx + 1, 1) = ToSingleValue(GetGridCell(GetKonstanten0(Me), row, 3))
            row = row + 1
            _floatTable6(idx + 1, 1) = ToSingleValue(GetGridCell(GetKonstanten0(Me), row, 3))
            row = row + 1
            _floatTable9(idx + 1, 1) = ToSingleValue(GetGridCell(GetKonstanten0(Me), row, 3))
            row = row + 1
            _floatTable10(idx + 1, 1) = ToSingleValue(GetGridCell(GetKonstanten0(Me), row, 3))
            row = row + 1
            _floatTable8(idx + 1, 1) = ToSingleValue(GetGridCell(GetKonstanten0(Me), row, 3))
            row = row + 1
            For k = 1 To _lastHeight
                _cubeValues2(idx + 1, 1, k) = ToSingleValue(GetGridCell(GetKonstanten0(Me), row, 3))
            Next k
            ' A positive first-layer value in any member's cube row marks the input as changed.
            ' The same test follows every member block.
            If _cubeValues2(idx + 1, 1, 1) > 0 Then _isChanged = True

            If _bounds(idx + 1) > 1 Then
                ' The double increment skips one grid row between member blocks. With _bounds(1) =
                ' 2, the first block uses rows 1 to 6, row 7 is skipped, and the second block uses
                ' rows 8 to 13.
                row = row + 1
                row = row + 1
                For k = 1 To _lastHeight
                    _floatTable5(idx + 1, 2) = ToSingleValue(GetGridCell(GetKonstanten0(Me), row, 3))
                Next k
                row = row + 1
                For k = 1 To _lastHeight
                    _floatTable6(idx + 1, 2) = ToSingleValue(GetGridCell(GetKonstanten0(Me), row, 3))
                Next k
                row = row + 1
                _floatTable9(idx + 1, 2) = ToSingleValue(GetGridCell(GetKonstanten0(Me), row, 3))
                row = row + 1
                _floatTable10(idx + 1, 2) = ToSingleValue(GetGridCell(GetKonstanten0(Me), row, 3))
                row = row + 1
                _floatTable8(idx + 1, 2) = ToSingleValue(GetGridCell(GetKonstanten0(Me), row, 3))
                row = row + 1
                For k = 1 To _lastHeight
                    _cubeValues2(idx + 1, 2, k) = ToSingleValue(GetGridCell(GetKonstanten0(Me), row, 3))
                Next k
                If _cubeValues2(idx + 1, 2, 1) > 0 Then _isChanged = True
            End If

            ' A third block is read only for three or more members. Its rows start two past the
            ' end of the second block, for example rows 15 to 20.
            If _bounds(idx + 1) > 2 Then
                row = row + 1
                row = row + 1
                For k = 1 To _lastHeight
                    _floatTable5(idx + 1, 3) = ToSingleValue(GetGridCell(GetKonstanten0(Me), row, 3))
                Next k
                row = row + 1
                For k = 1 To _lastHeight
                    _floatTable6(idx + 1, 3) = ToSingleValue(GetGridCell(GetKonstanten0(Me), row, 3))
                Next k
                row = row + 1
                _floatTable9(idx + 1, 3) = ToSingleValue(GetGridCell(GetKonstanten0(Me), row, 3))
                row = row + 1
                _floatTable10(idx + 1, 3) = ToSingleValue(GetGridCell(GetKonstanten0(Me), row, 3))
                row = row + 1
                _floatTable8(idx + 1, 3) = ToSingleValue(GetGridCell(GetKonstanten0(Me), row, 3))
                row = row + 1
                For k = 1 To _lastHeight
                    _cubeValues2(idx + 1, 3, k) = ToSingleValue(GetGridCell(GetKonstanten0(Me), row, 3))
                Next k
                If _cubeValues2(idx + 1, 3, 1) > 0 Then _isChanged = True
            End If

            ' The group's closing pair of rows again follows one skipped row. With _bounds(1) = 1,
            ' row 7 is skipped, row 8 feeds _floatTable4 and row 9 feeds _floatVector.
            row = row + 1
            row = row + 1
            For k = 1 To _lastHeight
                _floatTable4(idx + 1, k) = ToSingleValue(GetGridCell(GetKonstanten0(Me), row, 3))
            Next k
            row = row + 1
            For k = 1 To _lastHeight
                _floatVector(idx + 1) = ToSingleValue(GetGridCell(GetKonstanten0(Me), row, 3))
            Next k

            idx = 1
            row = 0
            ' Second-group members are stored after the first group's columns. With _bounds(1) =
            ' 2, Konstanten1's first block lands in column 3 of the idx 2 row.
            col = _bounds(1)
            GetKonstanten1(Me)
            row = row + 1
            _floatTable5(idx + 1, col + 1) = ToSingleValue(GetGridCell(GetKonstanten1(Me), row, 3))
            row = row + 1
            _floatTable6(idx + 1, col + 1) = ToSingleValue(GetGridCell(GetKonstanten1(Me), row, 3))
            row = row + 1
            _floatTable9(idx + 1, col + 1) = ToSingleValue(GetGridCell(GetKonstanten1(Me), row, 3))
            row = row + 1
            _floatTable10(idx + 1, col + 1) = ToSingleValue(GetGridCell(GetKonstanten1(Me), row, 3))
            row = row + 1
            _floatTable8(idx + 1, col + 1) = ToSingleValue(GetGridCell(GetKonstanten1(Me), row, 3))
            row = row + 1
            For k = 1 To _lastHeight
                _cubeValues2(idx + 1, col + 1, k) = ToSingleValue(GetGridCell(GetKonstanten1(Me), row, 3))
            Next k
            If _cubeValues2(idx + 1, col + 1, 1) > 0 Then _isChanged = True

            ' In this group the block count is governed by _bounds(2), while the row layout is the
            ' same as for Konstanten0.
            If _bounds(idx + 1) > 1 Then
                row = row + 1
                row = row + 1
                For k = 1 To _lastHeight
                    _floatTable5(idx + 1, col + 2) = ToSingleValue(GetGridCell(GetKonstanten1(Me), row, 3))
                Next k
                row = row + 1
                For k = 1 To _lastHeight
                    _floatTable6(idx + 1, col + 2) = ToSingleValue(GetGridCell(GetKonstanten1(Me), row, 3))
                Next k
                row = row + 1
                _floatTable9(idx + 1, col + 2) = ToSingleValue(GetGridCell(GetKonstanten1(Me), row, 3))
                row = row + 1
                _floatTable10(idx + 1, col + 2) = ToSingleValue(GetGridCell(GetKonstanten1(Me), row, 3))
                row = row + 1
                _floatTable8(idx + 1, col + 2) = ToSingleValue(GetGridCell(GetKonstanten1(Me), row, 3))
                row = row + 1
                For k = 1 To _lastHeight
                    _cubeValues2(idx + 1, col + 2, k) = ToSingleValue(GetGridCell(GetKonstanten1(Me), row, 3))
                Next k
                If _cubeValues2(idx + 1, col + 2, 1) > 0 Then _isChanged = True
            End If

            If _bounds(idx + 1) > 2 Then
                row = row + 1
                row = row + 1
                For k = 1 To _lastHeight
                    _floatTable5(idx + 1, col + 3) = ToSingleValue(GetGridCell(GetKonstanten1(Me), row, 3))
                Next k
                row = row + 1
                For k = 1 To _lastHeight
                    _floatTable6(idx + 1, col + 3) = ToSingleValue(GetGridCell(GetKonstanten1(Me), row, 3))
                Next k
                row = row + 1
                _floatTable9(idx + 1, col + 3) = ToSingleValue(GetGridCell(GetKonstanten1(Me), row, 3))
                row = row + 1
                _floatTable10(idx + 1, col + 3) = ToSingleValue(GetGridCell(GetKonstanten1(Me), row, 3))
                row = row + 1
                _floatTable8(idx + 1, col + 3) = ToSingleValue(GetGridCell(GetKonstanten1(Me), row, 3))
                row = row + 1
                For k = 1 To _lastHeight
                    _cubeValues2(idx + 1, col + 3, k) = ToSingleValue(GetGridCell(GetKonstanten1(Me), row, 3))
                Next k
                If _cubeValues2(idx + 1, col + 3, 1) > 0 Then _isChanged = True
            End If

            row = row + 1
            row = row + 1
            For k = 1 To _lastHeight
                _floatTable4(idx + 1, k) = ToSingleValue(GetGridCell(GetKonstanten1(Me), row, 3))
            Next k
            row = row + 1
            For k = 1 To _lastHeight
                _floatVector(idx + 1) = ToSingleValue(GetGridCell(GetKonstanten1(Me), row, 3))
            Next k

            ' Konstanten2 is read as a table of second-group members by first-group members. Grid
            ' row idx + 1 and column col go to _floatTable11 row idx + _bounds(1). With _bounds(1)
            ' = 2, grid row 2 fills row 3.
            GetKonstanten2(Me)
            For idx = 1 To _bounds(2)
                For col = 1 To _bounds(1)
                    _floatTable11(idx + _bounds(1), col) = ToSingleValue(GetGridCell(GetKonstanten2(Me), idx + 1, col))
                Next col
            Next idx

            ' Daten0 has one grid row per layer. Columns 1 to 3 feed three per-layer tables, and
            ' columns 4 to 6 give one value per first-group member.
            For idx = 1 To _lastHeight
                GetDaten0(Me)
                _floatTable3(1, idx) = ToSingleValue(GetGridCell(GetDaten0(Me), idx, 1))
                _floatTable1(1, idx) = ToSingleValue(GetGridCell(GetDaten0(Me), idx, 2))
                _floatTable2(1, idx) = ToSingleValue(GetGridCell(GetDaten0(Me), idx, 3))
                _cubeValues1(1, 1, idx) = ToSingleValue(GetGridCell(GetDaten0(Me), idx, 4))
                ' Columns 5 and 6 are read only when the first group has that many members. Any
                ' member beyond three is never read.
                If _bounds(1) > 1 Then
                    _cubeValues1(1, 2, idx) = ToSingleValue(GetGridCell(GetDaten0(Me), idx, 5))
                End If
                If _bounds(1) > 2 Then
                    _cubeValues1(1, 3, idx) = ToSingleValue(GetGridCell(GetDaten0(Me), idx, 6))
                End If
            Next idx

            ' The second group's data grid is read only when _choiceIndex exceeds 1. Otherwise the
            ' row-2 entries keep whatever values they already held.
            If _choiceIndex > 1 Then
                GetDaten1(Me)
                For idx = 1 To _lastHeight
                    _floatTable3(2, idx) = ToSingleValue(GetGridCell(GetDaten1(Me), idx, 1))
                    _floatTable1(2, idx) = ToSingleValue(GetGridCell(GetDaten1(Me), idx, 2))
                    _floatTable2(2, idx) = ToSingleValue(GetGridCell(GetDaten1(Me), idx, 3))
                    ' Member columns are offset by _bounds(1), matching the constants layout. With
                    ' _bounds(1) = 1, grid column 4 fills member index 2.
                    _cubeValues1(2, 1 + _bounds(1), idx) = ToSingleValue(GetGridCell(GetDaten1(Me), idx, 4))
                    If _bounds(2) > 1 Then
                        _cubeValues1(2, 2 + _bounds(1), idx) = ToSingleValue(GetGridCell(GetDaten1(Me), idx, 5))
                    End If
                    If _bounds(2) > 2 Then
                        _cubeValues1(2, 3 + _bounds(1), idx) = ToSingleValue(GetGridCell(GetDaten1(Me), idx, 6))
                    End If
                Next idx
            End If

            ' Daten2 is read only while _isDragging is True, one grid row per layer.
            If _isDragging Then
                For idx = 1 To _lastHeight
                    GetDaten2(Me)
                    _floatTable7(1, idx) = ToSingleValue(GetGridCell(GetDaten2(Me), idx, 1))
                    ' Each column up to the total member count is copied into the matching
                    ' _floatTable7 row. For example, _columnSum = 4 reads columns 1 to 4. No more
                    ' than six columns are read, whatever the sum.
                    If _columnSum > 1 Then
                        _floatTable7(2, idx) = ToSingleValue(GetGridCell(GetDaten2(Me), idx, 2))
                    End If
                    If _columnSum > 2 Then
                        _floatTable7(3, idx) = ToSingleValue(GetGridCell(GetDaten2(Me), idx, 3))
                    End If
                    If _columnSum > 3 Then
                        _floatTable7(4, idx) = ToSingleValue(GetGridCell(GetDaten2(Me), idx, 4))
                    End If
                    If _columnSum > 4 Then
                        _floatTable7(5, idx) = ToSingleValue(GetGridCell(GetDaten2(Me), idx, 5))
                    End If
                    If _columnSum > 5 Then
                        _floatTable7(6, idx) = ToSingleValue(GetGridCell(GetDaten2(Me), idx, 6))
                    End If
                Next idx
            End If
        End Sub

    End Class
End Namespace
