' Shows the activity table in OperationGrid. Row 0 is the header and there is one row per
' activity, column 0 holds row labels and there is one column per resource. When _hasData is set,
' two extra columns come after the resources. Header and label cells are coloured, and the cells
' are filled with _precedenceMatrix text.
Namespace PMT
    Partial Public Class RCPSPinventory
        Inherits Form

        ''' <summary>
        ''' Indexed by grid row, 1 to _activityCount, and read only when _hasData is set, to fill
        ''' the last column.
        ''' </summary>
        Private _activityDemands As Integer()

        ''' <summary>
        ''' Hauptroutine für die Darstellung des Inventory-Profils
        ''' </summary>
        Public Sub BuildGrid()
            Dim colcnt As Integer
            Dim rw As Integer
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid
            Dim rng As C1.Win.C1FlexGrid.CellRange

            grid = OperationGrid
            grid.Clear()
            ' Rows.Fixed is 0, so the header row is an ordinary row whose look is set by hand
            ' below.
            grid.Rows.Count = _activityCount + 1
            grid.Rows.Fixed = 0

            If _hasData Then
                ' Example: with _resourceCount 3 there are 6 columns: 0 for labels, 1 to 3 for
                ' resources, 4 for ActivityDurations and 5 for _activityDemands.
                grid.Cols.Count = _resourceCount + 1 + 2
            Else
                grid.Cols.Count = _resourceCount + 1
            End If
            grid.Cols.Fixed = 0

            'Spaltenbreite
            For colcnt = 0 To grid.Cols.Count - 1
                grid.Cols(colcnt).Width = 80
                grid.Cols(colcnt).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Next

            If Not _hasData Then
                For colcnt = 1 To grid.Cols.Count - 1
                    OperationGrid(0, colcnt) = colcnt.ToString
                Next
            Else
                For colcnt = 1 To grid.Cols.Count - 2
                    OperationGrid(0, colcnt) = colcnt.ToString
                Next
            End If

            If _hasData Then
                ' The header texts of the two extra columns come from GetResourceByIndex and
                ' replace any number written there above.
                OperationGrid(0, grid.Cols.Count - 2) = GetResourceByIndex(262198)
                OperationGrid(0, grid.Cols.Count - 1) = GetResourceByIndex(262210)
            End If

            'erste Spalte
            For rw = 1 To grid.Rows.Count - 1
                ' LabelTexts is read at indexes 1 to _activityCount.
                OperationGrid(rw, 0) = Geometry.UiDefaults.LabelTexts(rw)
            Next

            rng = grid.GetCellRange(0, 0, 0, grid.Cols.Count - 1)

            ' Only resource header cells get a palette colour, which is picked by column number.
            For colcnt = 1 To _resourceCount
                'die Farbe als Hintergrund
                rng = grid.GetCellRange(0, colcnt)
                rng.StyleNew.BackColor = Helpers.FlexGridHelpers.Palette(colcnt)
                rng.StyleNew.ForeColor = Color.Black
            Next

            ' This range covers all of column 0, including the header cell.
            rng = grid.GetCellRange(0, 0, grid.Rows.Count - 1, 0)
            rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            rng.StyleNew.ForeColor = Color.Blue

            'die Überschrift
            OperationGrid(0, 0) = GetResourceByIndex(262222)

            'die Werte einfüllen
            If _hasData Then
                For rw = 1 To grid.Rows.Count - 1
                    For colcnt = 1 To grid.Cols.Count - 2
                        OperationGrid(rw, colcnt) = _precedenceMatrix(rw, colcnt).ToString
                    Next
                    ' These two cells are written after the inner loop, so they replace any value
                    ' it put in them.
                    OperationGrid(rw, grid.Cols.Count - 2) = ActivityDurations(rw)
                    OperationGrid(rw, grid.Cols.Count - 1) = _activityDemands(rw)
                Next
            Else
                For rw = 1 To grid.Rows.Count - 1
                    For colcnt = 1 To grid.Cols.Count - 1
                        OperationGrid(rw, colcnt) = _precedenceMatrix(rw, colcnt).ToString
                    Next
                Next
            End If

            grid = Nothing
        End Sub

    End Class
End Namespace
