' Builds the export form's result tables by filling several C1FlexGrid grids from the form's
' numeric arrays, in one fixed pass. It sizes and clears the grids first, then sets equal column
' widths and writes header rows and one row per level for up to three data grids. Next it writes
' two constants grids as stacked label/value blocks and a colour legend with a value matrix. The
' second data grid is written only when _choiceIndex is above 1, and the third only when
' _isDragging is set. Every blue highlight or background colour goes through the shared
' _selectionRange field, which is reassigned before each use.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Class ExportForm
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Rebuilds all grid contents from the current form state, so it expects _lastHeight, _bounds,
  ''' _choiceIndex, _columnSum and the value arrays to be set beforehand. Header and value columns
  ''' are written for at most three entries per group, so _bounds values above 3 leave the extra
  ''' columns empty. GozintoInit is called only at the end, after every grid is filled.
  ''' </summary>
  Public Sub DatenAufbau()
    Dim lp As Integer            ' Loop / Index
    Dim lq As Integer            ' Spalte
    Dim lr As Integer            ' Zeile
    Dim maxWert As Single        ' Maximalwert
    Dim fgDaten0 As C1FlexGrid
    Dim fgKopf0 As C1FlexGrid
    Dim fgDaten1 As C1FlexGrid
    Dim fgKopf1 As C1FlexGrid
    Dim fgDaten2 As C1FlexGrid
    Dim fgKopf2 As C1FlexGrid
    Dim fgKonst2 As C1FlexGrid
    Dim fgTitel0 As C1FlexGrid
    Dim fgStufe2K0 As C1FlexGrid
    Dim fgStufe3K0 As C1FlexGrid
    Dim fgSumme0 As C1FlexGrid
    Dim fgTitel1 As C1FlexGrid
    Dim fgStufe2K1 As C1FlexGrid
    Dim fgStufe3K1 As C1FlexGrid
    Dim fgSumme1 As C1FlexGrid
    Dim fgTitel2 As C1FlexGrid
    Dim fgZeile2 As C1FlexGrid
    Dim konstGrid0 As Object
    Dim konstGrid1 As Object

    ' Zeilenzahl festlegen
    SetRowCount(GetGridRows(GetDaten0(Me)), _lastHeight + 1)
    SetRowCount(GetGridRows(GetDaten1(Me)), _lastHeight + 1)
    SetRowCount(GetGridRows(GetDaten2(Me)), _lastHeight + 1)
    SetRowCount(GetGridRows(GetKonstanten0(Me)), 30)
    SetRowCount(GetGridRows(GetKonstanten1(Me)), 30)
    SetRowCount(GetGridRows(GetKonstanten2(Me)), 30)
    SetRowCount(GetGridRows(GetList1(Me)), 0)
    SetRowCount(GetGridRows(GetList20(Me)), 0)
    SetRowCount(GetGridRows(GetList21(Me)), 0)

    ' Formate zuruecksetzen
    ClearGridCells(GetDaten0(Me), ClearFlags.Style)
    ClearGridCells(GetDaten1(Me), ClearFlags.Style)
    ClearGridCells(GetDaten2(Me), ClearFlags.Style)
    ClearGridCells(GetKonstanten0(Me), ClearFlags.Style)
    ClearGridCells(GetKonstanten1(Me), ClearFlags.Style)
    ClearGridCells(GetKonstanten2(Me), ClearFlags.Style)

    ' Spalten einheitlich machen
    lp = 0
    fgDaten0 = CType(GetDaten0(Me), C1FlexGrid)
    SetColumnCount(GetGridCols(fgDaten0), 4 + _bounds(1))
    If lp >= 1 Then
      For lr = 0 To GetColumnCount(GetGridCols(fgDaten0)) - 1
        ' Divides by the grid's real column count, so every column gets the same rounded share of
        ' the client width. Rounding can leave a few pixels spare or make the columns a few pixels
        ' too wide in total.
        SetColumnWidth(GetColumnAt(GetGridCols(fgDaten0), lr), CInt(RoundValue(GetClientSize(fgDaten0).Width / GetColumnCount(GetGridCols(fgDaten0)))))
        SetCellTextAlign(GetColumnAt(GetGridCols(fgDaten0), lr), TextAlignEnum.CenterCenter)
        SetCellTextAlignFixed(GetColumnAt(GetGridCols(fgDaten0), lr), TextAlignEnum.CenterCenter)
      Next
    Else
      For lr = 0 To GetColumnCount(GetGridCols(fgDaten0)) - 1
        SetColumnWidth(GetColumnAt(GetGridCols(fgDaten0), lr), CInt(RoundValue(GetClientSize(fgDaten0).Width / (4 + _bounds(lp + 1)))))
        SetCellTextAlign(GetColumnAt(GetGridCols(fgDaten0), lr), TextAlignEnum.CenterCenter)
        SetCellTextAlignFixed(GetColumnAt(GetGridCols(fgDaten0), lr), TextAlignEnum.CenterCenter)
      Next
    End If
    fgDaten0 = Nothing

    ' For group 1, lp = 1 selects the If branch. The column count is 4 + _bounds(2), and each
    ' width is the client width divided by that count.
    lp = 1
    fgDaten1 = CType(GetDaten1(Me), C1FlexGrid)
    SetColumnCount(GetGridCols(fgDaten1), 4 + _bounds(2))
    If lp >= 1 Then
      For lr = 0 To GetColumnCount(GetGridCols(fgDaten1)) - 1
        SetColumnWidth(GetColumnAt(GetGridCols(fgDaten1), lr), CInt(RoundValue(GetClientSize(fgDaten1).Width / GetColumnCount(GetGridCols(fgDaten1)))))
        SetCellTextAlign(GetColumnAt(GetGridCols(fgDaten1), lr), TextAlignEnum.CenterCenter)
        SetCellTextAlignFixed(GetColumnAt(GetGridCols(fgDaten1), lr), TextAlignEnum.CenterCenter)
      Next
    Else
      For lr = 0 To GetColumnCount(GetGridCols(fgDaten1)) - 1
        SetColumnWidth(GetColumnAt(GetGridCols(fgDaten1), lr), CInt(RoundValue(GetClientSize(fgDaten1).Width / (4 + _bounds(lp + 1)))))
        SetCellTextAlign(GetColumnAt(GetGridCols(fgDaten1), lr), TextAlignEnum.CenterCenter)
        SetCellTextAlignFixed(GetColumnAt(GetGridCols(fgDaten1), lr), TextAlignEnum.CenterCenter)
      Next
    End If
    fgDaten1 = Nothing

    ' Kopfzeile ausfuellen
    SetGridCellValue(GetDaten0(Me), 0, 0, GetLocalizedString(111604))
    SetGridCellValue(GetDaten0(Me), 0, 1, GetLocalizedString(111622))
    SetGridCellValue(GetDaten0(Me), 0, 2, GetLocalizedString(69632))
    SetGridCellValue(GetDaten0(Me), 0, 3, GetLocalizedString(111634))
    SetGridCellValue(GetDaten0(Me), 0, 4, GetLocalizedString(111646))
    If _bounds(1) > 1 Then
      SetGridCellValue(GetDaten0(Me), 0, 5, GetLocalizedString(111672))
    End If
    If _bounds(1) > 2 Then
      SetGridCellValue(GetDaten0(Me), 0, 6, GetLocalizedString(111698))
    End If
    ' _selectionRange spans the whole header row. Its StyleNew gives that range its own style, so
    ' only these cells turn blue and the grid's shared styles stay unchanged.
    fgKopf0 = CType(GetDaten0(Me), C1FlexGrid)
    _selectionRange = GetGridCellRange(fgKopf0, 0, 0, 0, GetColumnCount(GetGridCols(fgKopf0)) - 1)
    SetCellForeColor(_selectionRange.StyleNew, GetBlueColor())
    fgKopf0 = Nothing

    ' Maximalwert bestimmen
    maxWert = 0.0F
    For lp = 1 To _lastHeight
      If maxWert < _cubeValues1(1, 1, lp) Then
        maxWert = _cubeValues1(1, 1, lp)
      End If
      If maxWert < _cubeValues1(1, 2, lp) Then
        maxWert = _cubeValues1(1, 2, lp)
      End If
      If maxWert < _cubeValues1(1, 3, lp) Then
        maxWert = _cubeValues1(1, 3, lp)
      End If
    Next

    ' Tabellenwerte einsetzen
    For lp = 1 To _lastHeight
      SetGridCellValue(GetDaten0(Me), lp, 0, FormatValue(lp, ""))
      SetGridCellValue(GetDaten0(Me), lp, 1, FormatValue(_floatTable3(1, lp), GetLocalizedString(6572)))
      SetGridCellValue(GetDaten0(Me), lp, 2, FormatValue(_floatTable1(1, lp), GetLocalizedString(6572)))
      SetGridCellValue(GetDaten0(Me), lp, 3, FormatValue(_floatTable2(1, lp), GetLocalizedString(6572)))
      SetGridCellValue(GetDaten0(Me), lp, 4, FormatValue(_cubeValues1(1, 1, lp), GetLocalizedString(6572)))
      If _bounds(1) > 1 Then
        SetGridCellValue(GetDaten0(Me), lp, 5, FormatValue(_cubeValues1(1, 2, lp), GetLocalizedString(6572)))
      End If
      If _bounds(1) > 2 Then
        SetGridCellValue(GetDaten0(Me), lp, 6, FormatValue(_cubeValues1(1, 3, lp), GetLocalizedString(6572)))
      End If
    Next

    ' Group 2 is written only when _choiceIndex > 1. Otherwise data grid 1 keeps the resized but
    ' empty rows from above. Its entry index is shifted by _bounds(1): with _bounds(1) = 2 it
    ' reads _cubeValues1(2, 3..5, lp).
    If _choiceIndex > 1 Then
      ' Kopfzeile ausfuellen
      SetGridCellValue(GetDaten1(Me), 0, 0, GetLocalizedString(111604))
      SetGridCellValue(GetDaten1(Me), 0, 1, GetLocalizedString(111622))
      SetGridCellValue(GetDaten1(Me), 0, 2, GetLocalizedString(69632))
      SetGridCellValue(GetDaten1(Me), 0, 3, GetLocalizedString(111634))
      ' The caption joins a localized prefix with the running number 1 + _bounds(1), so the
      ' numbering continues after group 1. For example, _bounds(1) = 3 gives captions numbered 4,
      ' 5 and 6.
      SetGridCellValue(GetDaten1(Me), 0, 4, ConcatStrings(GetLocalizedString(114362), FormatValue(1 + _bounds(1), GetLocalizedString(2254))))
      If _bounds(2) > 1 Then
        SetGridCellValue(GetDaten1(Me), 0, 5, ConcatStrings(GetLocalizedString(114362), FormatValue(2 + _bounds(1), GetLocalizedString(2254))))
      End If
      If _bounds(2) > 2 Then
        SetGridCellValue(GetDaten1(Me), 0, 6, ConcatStrings(GetLocalizedString(114362), FormatValue(3 + _bounds(1), GetLocalizedString(2254))))
      End If
      fgKopf1 = CType(GetDaten1(Me), C1FlexGrid)
      _selectionRange = GetGridCellRange(fgKopf1, 0, 0, 0, GetColumnCount(GetGridCols(fgKopf1)) - 1)
      SetCellForeColor(_selectionRange.StyleNew, GetBlueColor())
      fgKopf1 = Nothing

      ' Maximalwert bestimmen
      maxWert = 0.0F
      ' Same running maximum as for group 1, but over the shifted entries 1 + _bounds(1) to 3 +
      ' _bounds(1) of the group-2 plane.
      For lp = 1 To _lastHeight
        If maxWert < _cubeValues1(2, 1 + _bounds(1), lp) Then
          maxWert = _cubeValues1(2, 1 + _bounds(1), lp)
        End If
        If maxWert < _cubeValues1(2, 2 + _bounds(1), lp) Then
          maxWert = _cubeValues1(2, 2 + _bounds(1), lp)
        End If
        If maxWert < _cubeValues1(2, 3 + _bounds(1), lp) Then
          maxWert = _cubeValues1(2, 3 + _bounds(1), lp)
        End If
      Next

      ' Tabellenwerte einsetzen
      For lp = 1 To _lastHeight
        SetGridCellValue(GetDaten1(Me), lp, 0, FormatValue(lp, ""))
        SetGridCellValue(GetDaten1(Me), lp, 1, FormatValue(_floatTable3(2, lp), GetLocalizedString(6572)))
        SetGridCellValue(GetDaten1(Me), lp, 2, FormatValue(_floatTable1(2, lp), GetLocalizedString(6572)))
        SetGridCellValue(GetDaten1(Me), lp, 3, FormatValue(_floatTable2(2, lp), GetLocalizedString(6572)))
        SetGridCellValue(GetDaten1(Me), lp, 4, FormatValue(_cubeValues1(2, 1 + _bounds(1), lp), GetLocalizedString(6572)))
        If _bounds(2) > 1 Then
          SetGridCellValue(GetDaten1(Me), lp, 5, FormatValue(_cubeValues1(2, 2 + _bounds(1), lp), GetLocalizedString(6572)))
        End If
        If _bounds(2) > 2 Then
          SetGridCellValue(GetDaten1(Me), lp, 6, FormatValue(_cubeValues1(2, 3 + _bounds(1), lp), GetLocalizedString(6572)))
        End If
      Next
    End If

    ' Data grid 2 is written only when _isDragging is set. It has one level column plus _columnSum
    ' series columns. Example: _columnSum = 4 gives 5 columns, each one fifth of the client width.
    If _isDragging Then
      ' Spalten einheitlich machen
      fgDaten2 = CType(GetDaten2(Me), C1FlexGrid)
      SetColumnCount(GetGridCols(fgDaten2), 1 + _columnSum)
      For lp = 0 To GetColumnCount(GetGridCols(fgDaten2)) - 1
        SetColumnWidth(GetColumnAt(GetGridCols(fgDaten2), lp), CInt(RoundValue(GetClientSize(fgDaten2).Width / GetColumnCount(GetGridCols(fgDaten2)))))
        SetCellTextAlign(GetColumnAt(GetGridCols(fgDaten2), lp), TextAlignEnum.CenterCenter)
        SetCellTextAlignFixed(GetColumnAt(GetGridCols(fgDaten2), lp), TextAlignEnum.CenterCenter)
      Next
      ' EndGridUpdate is called after the column layout and before any text is written.
      EndGridUpdate(fgDaten2)

      ' Kopfzeile ausfuellen
      SetGridCellValue(GetDaten2(Me), 0, 0, GetLocalizedString(111604))
      SetGridCellValue(GetDaten2(Me), 0, 1, GetLocalizedString(111724))
      If _columnSum > 1 Then
        SetGridCellValue(GetDaten2(Me), 0, 2, GetLocalizedString(111744))
      End If
      If _columnSum > 2 Then
        SetGridCellValue(GetDaten2(Me), 0, 3, GetLocalizedString(111764))
      End If
      If _columnSum > 3 Then
        SetGridCellValue(GetDaten2(Me), 0, 4, GetLocalizedString(114386))
      End If
      If _columnSum > 4 Then
        SetGridCellValue(GetDaten2(Me), 0, 5, GetLocalizedString(114406))
      End If
      If _columnSum > 5 Then
        SetGridCellValue(GetDaten2(Me), 0, 6, GetLocalizedString(114426))
      End If
      fgKopf2 = CType(GetDaten2(Me), C1FlexGrid)
      _selectionRange = GetGridCellRange(fgKopf2, 0, 0, 0, GetColumnCount(GetGridCols(fgKopf2)) - 1)
      SetCellForeColor(_selectionRange.StyleNew, GetBlueColor())
      fgKopf2 = Nothing

      ' Tabellenwerte einsetzen
      For lp = 1 To _lastHeight
        SetGridCellValue(GetDaten2(Me), lp, 0, FormatValue(lp, ""))
        SetGridCellValue(GetDaten2(Me), lp, 1, FormatValue(_floatTable7(1, lp), GetLocalizedString(5492)))
        If _columnSum > 1 Then
          SetGridCellValue(GetDaten2(Me), lp, 2, FormatValue(_floatTable7(2, lp), GetLocalizedString(5492)))
        End If
        If _columnSum > 2 Then
          SetGridCellValue(GetDaten2(Me), lp, 3, FormatValue(_floatTable7(3, lp), GetLocalizedString(5492)))
        End If
        If _columnSum > 3 Then
          SetGridCellValue(GetDaten2(Me), lp, 4, FormatValue(_floatTable7(4, lp), GetLocalizedString(5492)))
        End If
        If _columnSum > 4 Then
          SetGridCellValue(GetDaten2(Me), lp, 5, FormatValue(_floatTable7(5, lp), GetLocalizedString(5492)))
        End If
        If _columnSum > 5 Then
          SetGridCellValue(GetDaten2(Me), lp, 6, FormatValue(_floatTable7(6, lp), GetLocalizedString(5492)))
        End If
      Next
      fgDaten2 = Nothing
    End If

    ' Konstanten 0
    lp = 0
    lr = 0
    ClearGridCells(GetKonstanten0(Me), ClearFlags.Style)
    konstGrid0 = GetKonstanten0(Me)
    SetGridCellValue(GetKonstanten0(Me), lr, 1, GetLocalizedString(111784))
    fgTitel0 = CType(GetKonstanten0(Me), C1FlexGrid)
    _selectionRange = GetGridCellRange(fgTitel0, lr, 1, lr, 1)
    SetCellForeColor(_selectionRange.StyleNew, GetBlueColor())
    fgTitel0 = Nothing
    ' lr is increased before each write, so it always points at the last row used.
    lr += 1
    SetGridCellValue(GetKonstanten0(Me), lr, 2, GetLocalizedString(111806))
    SetGridCellValue(GetKonstanten0(Me), lr, 3, FormatValue(_floatTable5(lp + 1, 1), GetLocalizedString(5492)))
    lr += 1
    SetGridCellValue(GetKonstanten0(Me), lr, 2, GetLocalizedString(111840))
    SetGridCellValue(GetKonstanten0(Me), lr, 3, FormatValue(_floatTable6(lp + 1, 1), GetLocalizedString(5492)))
    lr += 1
    SetGridCellValue(GetKonstanten0(Me), lr, 2, GetLocalizedString(111886))
    SetGridCellValue(GetKonstanten0(Me), lr, 3, FormatValue(_floatTable9(lp + 1, 1), GetLocalizedString(5492)))
    lr += 1
    SetGridCellValue(GetKonstanten0(Me), lr, 2, GetLocalizedString(111932))
    SetGridCellValue(GetKonstanten0(Me), lr, 3, FormatValue(_floatTable10(lp + 1, 1), GetLocalizedString(5492)))
    lr += 1
    SetGridCellValue(GetKonstanten0(Me), lr, 2, GetLocalizedString(111982))
    SetGridCellValue(GetKonstanten0(Me), lr, 3, FormatValue(_floatTable8(lp + 1, 1), GetLocalizedString(5492)))
    lr += 1
    SetGridCellValue(GetKonstanten0(Me), lr, 2, GetLocalizedString(112026))
    SetGridCellValue(GetKonstanten0(Me), lr, 3, FormatValue(_cubeValues2(lp + 1, 1, 1), GetLocalizedString(5492)))
    ' The row count is raised to lr + 8 before the next block is written. That block has one title
    ' and six rows and reaches lr + 7. Example: the first block ends at lr = 6, giving 14 rows,
    ' and the second block fills rows 7 to 13.
    SetRowCount(GetGridRows(konstGrid0), lr + 8)
    If _bounds(lp + 1) > 1 Then
      lr += 1
      ' The title number comes from _bounds(0) + 2. The third block uses _bounds(0) + 3, while the
      ' first block's title is a fixed caption.
      SetGridCellValue(GetKonstanten0(Me), lr, 1, ConcatStrings(GetLocalizedString(6552), FormatValue(_bounds(lp) + 2, GetLocalizedString(2254))))
      fgStufe2K0 = CType(GetKonstanten0(Me), C1FlexGrid)
      _selectionRange = GetGridCellRange(fgStufe2K0, lr, 1, lr, 1)
      SetCellForeColor(_selectionRange.StyleNew, GetBlueColor())
      fgStufe2K0 = Nothing
      lr += 1
      SetGridCellValue(GetKonstanten0(Me), lr, 2, GetLocalizedString(111806))
      SetGridCellValue(GetKonstanten0(Me), lr, 3, FormatValue(_floatTable5(lp + 1, 2), GetLocalizedString(5492)))
      lr += 1
      SetGridCellValue(GetKonstanten0(Me), lr, 2, GetLocalizedString(111840))
      SetGridCellValue(GetKonstanten0(Me), lr, 3, FormatValue(_floatTable6(lp + 1, 2), GetLocalizedString(5492)))
      lr += 1
      SetGridCellValue(GetKonstanten0(Me), lr, 2, GetLocalizedString(111886))
      SetGridCellValue(GetKonstanten0(Me), lr, 3, FormatValue(_floatTable9(lp + 1, 2), GetLocalizedString(5492)))
      lr += 1
      SetGridCellValue(GetKonstanten0(Me), lr, 2, GetLocalizedString(111932))
      SetGridCellValue(GetKonstanten0(Me), lr, 3, FormatValue(_floatTable10(lp + 1, 2), GetLocalizedString(5492)))
      lr += 1
      SetGridCellValue(GetKonstanten0(Me), lr, 2, GetLocalizedString(111982))
      SetGridCellValue(GetKonstanten0(Me), lr, 3, FormatValue(_floatTable8(lp + 1, 2), GetLocalizedString(5492)))
      lr += 1
      SetGridCellValue(GetKonstanten0(Me), lr, 2, GetLocalizedString(112026))
      SetGridCellValue(GetKonstanten0(Me), lr, 3, FormatValue(_cubeValues2(lp + 1, 2, 1), GetLocalizedString(5492)))
    End If
    ' This is reached whether or not the second block was written. If it was not, lr is unchanged
    ' and the count stays the same. If it was, the grid grows to fit the third block; for example
    ' lr = 13 gives 21 rows.
    SetRowCount(GetGridRows(konstGrid0), lr + 8)
    If _bounds(lp + 1) > 2 Then
      lr += 1
      SetGridCellValue(GetKonstanten0(Me), lr, 1, ConcatStrings(GetLocalizedString(6552), FormatValue(_bounds(lp) + 3, GetLocalizedString(2254))))
      fgStufe3K0 = CType(GetKonstanten0(Me), C1FlexGrid)
      _selectionRange = GetGridCellRange(fgStufe3K0, lr, 1, lr, 1)
      SetCellForeColor(_selectionRange.StyleNew, GetBlueColor())
      fgStufe3K0 = Nothing
      lr += 1
      SetGridCellValue(GetKonstanten0(Me), lr, 2, GetLocalizedString(111806))
      SetGridCellValue(GetKonstanten0(Me), lr, 3, FormatValue(_floatTable5(lp + 1, 3), GetLocalizedString(5492)))
      lr += 1
      SetGridCellValue(GetKonstanten0(Me), lr, 2, GetLocalizedString(111840))
      SetGridCellValue(GetKonstanten0(Me), lr, 3, FormatValue(_floatTable6(lp + 1, 3), GetLocalizedString(5492)))
      lr += 1
      SetGridCellValue(GetKonstanten0(Me), lr, 2, GetLocalizedString(111886))
      SetGridCellValue(GetKonstanten0(Me), lr, 3, FormatValue(_floatTable9(lp + 1, 3), GetLocalizedString(5492)))
      lr += 1
      SetGridCellValue(GetKonstanten0(Me), lr, 2, GetLocalizedString(111932))
      SetGridCellValue(GetKonstanten0(Me), lr, 3, FormatValue(_floatTable10(lp + 1, 3), GetLocalizedString(5492)))
      lr += 1
      SetGridCellValue(GetKonstanten0(Me), lr, 2, GetLocalizedString(111982))
      SetGridCellValue(GetKonstanten0(Me), lr, 3, FormatValue(_floatTable8(lp + 1, 3), GetLocalizedString(5492)))
      lr += 1
      SetGridCellValue(GetKonstanten0(Me), lr, 2, GetLocalizedString(112026))
      SetGridCellValue(GetKonstanten0(Me), lr, 3, FormatValue(_cubeValues2(lp + 1, 3, 1), GetLocalizedString(5492)))
    End If
    ' The summary block needs a title and two rows, so lr + 4 is enough. The count is cut to lr +
    ' 1 at the end so that no empty rows remain below the last value.
    SetRowCount(GetGridRows(konstGrid0), lr + 4)
    ' The summary shows _floatTable4(1, 1) and _floatVector(1) under a blue title.
    lr += 1
    SetGridCellValue(GetKonstanten0(Me), lr, 1, GetLocalizedString(112114))
    fgSumme0 = CType(GetKonstanten0(Me), C1FlexGrid)
    _selectionRange = GetGridCellRange(fgSumme0, lr, 1, lr, 1)
    SetCellForeColor(_selectionRange.StyleNew, GetBlueColor())
    fgSumme0 = Nothing
    lr += 1
    SetGridCellValue(GetKonstanten0(Me), lr, 2, GetLocalizedString(112136))
    SetGridCellValue(GetKonstanten0(Me), lr, 3, FormatValue(_floatTable4(lp + 1, 1), GetLocalizedString(5492)))
    lr += 1
    SetGridCellValue(GetKonstanten0(Me), lr, 2, GetLocalizedString(112180))
    SetGridCellValue(GetKonstanten0(Me), lr, 3, FormatValue(_floatVector(lp + 1), GetLocalizedString(5492)))
    SetRowCount(GetGridRows(konstGrid0), lr + 1)

    ' Konstanten 1
    lp = 1
    lr = 0
    lq = _bounds(1)
    konstGrid1 = GetKonstanten1(Me)
    ' The first group-2 block is written in every case. Only the second and third blocks depend on
    ' _bounds(2) being at least 2 or 3.
    SetGridCellValue(GetKonstanten1(Me), lr, 1, ConcatStrings(GetLocalizedString(6552), FormatValue(_bounds(lp) + 1, GetLocalizedString(2254))))
    fgTitel1 = CType(GetKonstanten1(Me), C1FlexGrid)
    _selectionRange = GetGridCellRange(fgTitel1, lr, 1, lr, 1)
    SetCellForeColor(_selectionRange.StyleNew, GetBlueColor())
    fgTitel1 = Nothing
    lr += 1
    SetGridCellValue(GetKonstanten1(Me), lr, 2, GetLocalizedString(111806))
    SetGridCellValue(GetKonstanten1(Me), lr, 3, FormatValue(_floatTable5(lp + 1, lq + 1), GetLocalizedString(5492)))
    lr += 1
    SetGridCellValue(GetKonstanten1(Me), lr, 2, GetLocalizedString(111840))
    SetGridCellValue(GetKonstanten1(Me), lr, 3, FormatValue(_floatTable6(lp + 1, lq + 1), GetLocalizedString(5492)))
    lr += 1
    SetGridCellValue(GetKonstanten1(Me), lr, 2, GetLocalizedString(111886))
    SetGridCellValue(GetKonstanten1(Me), lr, 3, FormatValue(_floatTable9(lp + 1, lq + 1), GetLocalizedString(5492)))
    lr += 1
    SetGridCellValue(GetKonstanten1(Me), lr, 2, GetLocalizedString(111932))
    SetGridCellValue(GetKonstanten1(Me), lr, 3, FormatValue(_floatTable10(lp + 1, lq + 1), GetLocalizedString(5492)))
    lr += 1
    SetGridCellValue(GetKonstanten1(Me), lr, 2, GetLocalizedString(111982))
    SetGridCellValue(GetKonstanten1(Me), lr, 3, FormatValue(_floatTable8(lp + 1, lq + 1), GetLocalizedString(5492)))
    lr += 1
    SetGridCellValue(GetKonstanten1(Me), lr, 2, GetLocalizedString(112026))
    SetGridCellValue(GetKonstanten1(Me), lr, 3, FormatValue(_cubeValues2(lp + 1, lq + 1, 1), GetLocalizedString(5492)))
    ' Uses the same grow-before-write sizing as constants grid 0, keeping seven rows of room ahead
    ' of the next block.
    SetRowCount(GetGridRows(konstGrid1), lr + 8)
    If _bounds(lp + 1) > 1 Then
      lr += 1
      SetGridCellValue(GetKonstanten1(Me), lr, 1, ConcatStrings(GetLocalizedString(6552), FormatValue(_bounds(lp) + 2, GetLocalizedString(2254))))
      fgStufe2K1 = CType(GetKonstanten1(Me), C1FlexGrid)
      _selectionRange = GetGridCellRange(fgStufe2K1, lr, 1, lr, 1)
      SetCellForeColor(_selectionRange.StyleNew, GetBlueColor())
      fgStufe2K1 = Nothing
      lr += 1
      SetGridCellValue(GetKonstanten1(Me), lr, 2, GetLocalizedString(111806))
      SetGridCellValue(GetKonstanten1(Me), lr, 3, FormatValue(_floatTable5(lp + 1, lq + 2), GetLocalizedString(5492)))
      lr += 1
      SetGridCellValue(GetKonstanten1(Me), lr, 2, GetLocalizedString(111840))
      SetGridCellValue(GetKonstanten1(Me), lr, 3, FormatValue(_floatTable6(lp + 1, lq + 2), GetLocalizedString(5492)))
      lr += 1
      SetGridCellValue(GetKonstanten1(Me), lr, 2, GetLocalizedString(111886))
      SetGridCellValue(GetKonstanten1(Me), lr, 3, FormatValue(_floatTable9(lp + 1, lq + 2), GetLocalizedString(5492)))
      lr += 1
      SetGridCellValue(GetKonstanten1(Me), lr, 2, GetLocalizedString(111932))
      SetGridCellValue(GetKonstanten1(Me), lr, 3, FormatValue(_floatTable10(lp + 1, lq + 2), GetLocalizedString(5492)))
      lr += 1
      SetGridCellValue(GetKonstanten1(Me), lr, 2, GetLocalizedString(111982))
      SetGridCellValue(GetKonstanten1(Me), lr, 3, FormatValue(_floatTable8(lp + 1, lq + 2), GetLocalizedString(5492)))
      lr += 1
      SetGridCellValue(GetKonstanten1(Me), lr, 2, GetLocalizedString(112026))
      SetGridCellValue(GetKonstanten1(Me), lr, 3, FormatValue(_cubeValues2(lp + 1, lq + 2, 1), GetLocalizedString(5492)))
    End If
    SetRowCount(GetGridRows(konstGrid1), lr + 8)
    If _bounds(lp + 1) > 2 Then
      lr += 1
      SetGridCellValue(GetKonstanten1(Me), lr, 1, ConcatStrings(GetLocalizedString(6552), FormatValue(_bounds(lp) + 3, GetLocalizedString(2254))))
      fgStufe3K1 = CType(GetKonstanten1(Me), C1FlexGrid)
      _selectionRange = GetGridCellRange(fgStufe3K1, lr, 1, lr, 1)
      SetCellForeColor(_selectionRange.StyleNew, GetBlueColor())
      fgStufe3K1 = Nothing
      lr += 1
      SetGridCellValue(GetKonstanten1(Me), lr, 2, GetLocalizedString(111806))
      SetGridCellValue(GetKonstanten1(Me), lr, 3, FormatValue(_floatTable5(lp + 1, lq + 3), GetLocalizedString(5492)))
      lr += 1
      SetGridCellValue(GetKonstanten1(Me), lr, 2, GetLocalizedString(111840))
      SetGridCellValue(GetKonstanten1(Me), lr, 3, FormatValue(_floatTable6(lp + 1, lq + 3), GetLocalizedString(5492)))
      lr += 1
      SetGridCellValue(GetKonstanten1(Me), lr, 2, GetLocalizedString(111886))
      SetGridCellValue(GetKonstanten1(Me), lr, 3, FormatValue(_floatTable9(lp + 1, lq + 3), GetLocalizedString(5492)))
      lr += 1
      SetGridCellValue(GetKonstanten1(Me), lr, 2, GetLocalizedString(111932))
      SetGridCellValue(GetKonstanten1(Me), lr, 3, FormatValue(_floatTable10(lp + 1, lq + 3), GetLocalizedString(5492)))
      lr += 1
      SetGridCellValue(GetKonstanten1(Me), lr, 2, GetLocalizedString(111982))
      SetGridCellValue(GetKonstanten1(Me), lr, 3, FormatValue(_floatTable8(lp + 1, lq + 3), GetLocalizedString(5492)))
      lr += 1
      SetGridCellValue(GetKonstanten1(Me), lr, 2, GetLocalizedString(112026))
      SetGridCellValue(GetKonstanten1(Me), lr, 3, FormatValue(_cubeValues2(lp + 1, lq + 3, 1), GetLocalizedString(5492)))
    End If
    ' Summary for group 2 uses _floatTable4(2, 1) and _floatVector(2). Afterwards the row count is
    ' cut to the last row written.
    SetRowCount(GetGridRows(konstGrid1), lr + 4)
    lr += 1
    SetGridCellValue(GetKonstanten1(Me), lr, 1, GetLocalizedString(112114))
    fgSumme1 = CType(GetKonstanten1(Me), C1FlexGrid)
    _selectionRange = GetGridCellRange(fgSumme1, lr, 1, lr, 1)
    SetCellForeColor(_selectionRange.StyleNew, GetBlueColor())
    fgSumme1 = Nothing
    lr += 1
    SetGridCellValue(GetKonstanten1(Me), lr, 2, GetLocalizedString(112136))
    SetGridCellValue(GetKonstanten1(Me), lr, 3, FormatValue(_floatTable4(lp + 1, 1), GetLocalizedString(5492)))
    lr += 1
    SetGridCellValue(GetKonstanten1(Me), lr, 2, GetLocalizedString(112180))
    SetGridCellValue(GetKonstanten1(Me), lr, 3, FormatValue(_floatVector(lp + 1), GetLocalizedString(5492)))
    SetRowCount(GetGridRows(konstGrid1), lr + 1)

    ' Konstanten 2 / Farben zuweisen
    fgKonst2 = CType(GetKonstanten2(Me), C1FlexGrid)
    _selectionRange = GetGridCellRange(fgKonst2, 0, 0, GetRowCount(GetGridRows(fgKonst2)) - 1, GetColumnCount(GetGridCols(fgKonst2)) - 1)
    _selectionRange.Clear(ClearFlags.All)
    SetColumnCount(GetGridCols(fgKonst2), 4)
    ' Row 0 holds a blue title in column 1. Row 1 holds a blue label in column 0 and the numbered
    ' group-1 headers after it.
    lr = 0
    SetGridCellValue(GetKonstanten2(Me), lr, 1, GetLocalizedString(114446))
    fgTitel2 = CType(GetKonstanten2(Me), C1FlexGrid)
    _selectionRange = GetGridCellRange(fgTitel2, lr, 1, lr, 1)
    SetCellForeColor(_selectionRange.StyleNew, GetBlueColor())
    fgTitel2 = Nothing
    lr += 1
    SetGridCellValue(GetKonstanten2(Me), lr, 0, GetLocalizedString(114500))
    fgZeile2 = CType(GetKonstanten2(Me), C1FlexGrid)
    _selectionRange = GetGridCellRange(fgZeile2, lr, 0, lr, 0)
    SetCellForeColor(_selectionRange.StyleNew, GetBlueColor())
    fgZeile2 = Nothing
    ' Header k gets the palette colour at index k as its background. This matches the numbering
    ' used in the data grids.
    For lp = 1 To _bounds(1)
      SetGridCellValue(GetKonstanten2(Me), lr, lp, FormatValue(lp, GetLocalizedString(2254)))
      _selectionRange = GetGridCellRange(fgKonst2, lr, lp, lr, lp)
      SetCellBackColor(_selectionRange.StyleNew, CType(Helpers.FlexGridHelpers.Palette, Color())(lp))
    Next
    ' One row is added for each group-2 entry, up to three. Its label in column 0 is _bounds(1) +
    ' k and its background uses the palette colour at that same index. Example: _bounds(1) = 2
    ' gives rows 2 to 4, labelled 3 to 5.
    If _bounds(2) > 0 Then
      lr += 1
      SetGridCellValue(GetKonstanten2(Me), lr, 0, FormatValue(_bounds(1) + 1, GetLocalizedString(2254)))
      _selectionRange = GetGridCellRange(fgKonst2, lr, 0, lr, 0)
      SetCellBackColor(_selectionRange.StyleNew, CType(Helpers.FlexGridHelpers.Palette, Color())(_bounds(1) + 1))
    End If
    If _bounds(2) > 1 Then
      lr += 1
      SetGridCellValue(GetKonstanten2(Me), lr, 0, FormatValue(_bounds(1) + 2, GetLocalizedString(2254)))
      _selectionRange = GetGridCellRange(fgKonst2, lr, 0, lr, 0)
      SetCellBackColor(_selectionRange.StyleNew, CType(Helpers.FlexGridHelpers.Palette, Color())(_bounds(1) + 2))
    End If
    If _bounds(2) > 2 Then
      lr += 1
      SetGridCellValue(GetKonstanten2(Me), lr, 0, FormatValue(_bounds(1) + 3, GetLocalizedString(2254)))
      _selectionRange = GetGridCellRange(fgKonst2, lr, 0, lr, 0)
      SetCellBackColor(_selectionRange.StyleNew, CType(Helpers.FlexGridHelpers.Palette, Color())(_bounds(1) + 3))
    End If
    ' Fills the matrix from _floatTable11(lp, lq) as text, using a localized format string.
    ' Group-2 entry lp goes to row lp + 1 - _bounds(1). Example: _bounds(1) = 2 and lp = 3 give
    ' row 2, the same row whose label was written above.
    For lp = _bounds(1) + 1 To _bounds(1) + _bounds(2)
      lr = lp + 1 - _bounds(1)
      For lq = 1 To _bounds(1)
        SetGridCellValue(GetKonstanten2(Me), lr, lq, _floatTable11(lp, lq).ToString(CStr(GetLocalizedString(2440))))
      Next
    Next
    fgKonst2 = Nothing

    ' Runs only after every grid has its final size, contents and colours.
    GozintoInit()
  End Sub

End Class
End Namespace
