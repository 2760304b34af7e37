' Fills the form's three flex grids: the system grid, the cost grid and the result grid. A nonzero
' mode only restyles the result grid and writes its column headers. Mode zero clears the system
' and result grids and rebuilds the system and cost grids: numbered headers, a totals row, per-row
' cost columns and the cell values. Both paths then call the two-argument FillGrid overload and
' end updates on all three grids.
Namespace PMT
Partial Public Class GanttChartForm2
  Inherits System.Windows.Forms.Form

#Region "Variables de trabajo"

#Region " Matrices "
#End Region
#End Region

  Private Sub FillGrid(ByVal mode As Integer)
    Dim oFG As C1.Win.C1FlexGrid.C1FlexGrid
    Dim oRs As C1.Win.C1FlexGrid.C1FlexGrid
    Dim oC1FG As C1.Win.C1FlexGrid.CellRange
    Dim i As Integer
    Dim j As Integer

    '+++ Dimensiones de la matriz
    GetSystemGrid(Me).Rows.Count = _rowCount + 2
    ' The system grid gets _rowCount + 2 rows: a header row, the data rows and a totals row. With
    ' _rowCount = 3 that gives 5 rows, and totals land in row 4.
    GetSystemGrid(Me).Cols.Count = _columnCount + 1

    ' A nonzero mode leaves the system and cost grid contents untouched.
    If mode <> 0 Then
      '+++ Estilo de la cabecera
      oC1FG = GetResultGrid(Me).GetCellRange(0, 0, 0, 0)
      oC1FG.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
      oC1FG.StyleNew.ForeColor = Color.Blue

      For i = 1 To _columnCount
        GetResultGrid(Me)(0, i) = Format(i, ResolveLookupValue(2254))
      Next i

      '+++ Ultima fila
      oRs = CType(GetResultGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
      ' The range spans the result grid's own last row from column 1 onward, leaving column 0 out,
      ' and uses that grid's row count rather than _rowCount.
      oC1FG = oRs.GetCellRange(oRs.Rows.Count - 1, 1, oRs.Rows.Count - 1, oRs.Cols.Count - 1)
      oC1FG.StyleNew.BackColor = Color.LightYellow
      oRs = Nothing
    Else
      ' Redraw is suspended during the many cell writes; the EndUpdate calls after the overload
      ' resume it.
      GetSystemGrid(Me).BeginUpdate()
      GetResultGrid(Me).BeginUpdate()
      GetSystemGrid(Me).Clear()
      GetResultGrid(Me).Clear()

#Region "==================== Cabeceras ====================="
      GetSystemGrid(Me)(0, 0) = ResolveLookupValue(6322)

      For i = 1 To _columnCount
        GetSystemGrid(Me)(0, i) = Format(i, ResolveLookupValue(2254))
      Next i

      For i = 1 To _rowCount
        GetSystemGrid(Me)(i, 0) = Format(i, "")
      Next i
#End Region

      '+++ Fila de totales
      GetSystemGrid(Me).Rows.Count = _rowCount + 2
      GetSystemGrid(Me)(_rowCount + 1, 0) = ResolveLookupValue(6346)

      ' The cost grid has no fixed rows, so row 0 doubles as a header and only one extra row is
      ' added.
      GetCostGrid(Me).Rows.Count = _rowCount + 1

      For i = 1 To _columnCount
        GetSystemGrid(Me)(_rowCount + 1, i) = Format(Column0Values(i), ResolveLookupValue(2254))
      Next i

#Region "++++++++++++++++++++++++++++++++++++ Configuro el FG ++++++++++++++++++++++++++++++++++++"
      oFG = CType(GetCostGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
      With oFG
        ' The grid has five columns when the locked flag is set and three otherwise. The later
        ' Cols.Count > 3 checks decide whether columns 3 and 4 are filled.
        If Geometry.UiDefaults.IsLockedFlag Then
          .Cols.Count = 5
          If Geometry.UiDefaults.IsDirtyFlag Then
            .Cols.Count = 5
          End If
        Else
          .Cols.Count = 3
        End If

        .Rows.Fixed = 0
        .Cols.Fixed = 0
        .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        .Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        .Cols(0).Width = _iterationCount

        For i = 1 To .Cols.Count - 1
          .Cols(i).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
          .Cols(i).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
          ' The remaining width is shared evenly, with _iterationCount as the minimum. For
          ' example, a client width of 400, a column 0 width of 100 and 3 columns give (400-100)/2
          ' = 150.
          .Cols(i).Width = CInt(Math.Max(CSng(_iterationCount), CSng((.ClientSize.Width - .Cols(0).Width) / (.Cols.Count - 1))))
        Next i
      End With
#End Region

      '+++ Cabeceras
      GetCostGrid(Me)(0, 0) = ResolveLookupValue(6358)
      GetCostGrid(Me)(0, 1) = ResolveLookupValue(6364)
      GetCostGrid(Me)(0, 2) = ResolveLookupValue(6398)
      If GetCostGrid(Me).Cols.Count > 3 Then
        GetCostGrid(Me)(0, 3) = ResolveLookupValue(212670)
        GetCostGrid(Me)(0, 4) = ResolveLookupValue(212728)
      End If

      oFG = Nothing

      '+++ Filas
      For i = 1 To _rowCount
        GetCostGrid(Me)(i, 0) = Format(i, "")
        GetCostGrid(Me)(i, 1) = Format(Column1Values(i), "")
        GetCostGrid(Me)(i, 2) = Format(Column2Values(i), "")
        If GetCostGrid(Me).Cols.Count > 3 Then
          GetCostGrid(Me)(i, 3) = Format(Column3Values(i), "")
          GetCostGrid(Me)(i, 4) = Format(Column4Values(i), "")
        End If
      Next i

      '+++ Valores de la matriz
      For i = 1 To _rowCount
        For j = 1 To _columnCount
          GetSystemGrid(Me)(i, j) = Format(CellValues(i, j), ResolveLookupValue(2440))
        Next j
      Next i
    End If

    ' This call runs on both mode paths, before updates end.
    FillGrid(Nothing, Nothing)

    GetCostGrid(Me).EndUpdate()
    GetSystemGrid(Me).EndUpdate()
    GetResultGrid(Me).EndUpdate()
  End Sub

End Class
End Namespace
