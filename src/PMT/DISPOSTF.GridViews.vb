' Fills two FlexGrid tables on the form according to a view mode: mode 0 writes a link table into
' Glsys, and modes 1 to 5 write one of several result tables into Ergeb. Both grids are sized from
' SeriesCount, RowCount and the longest entry in UiDefaults.Durations. All filling happens between
' BeginUpdate and EndUpdate, so the grids redraw once, after content, alignment, widths and header
' styling are set. Values come from form fields and UiDefaults arrays, and a zero usually shows as
' an empty cell. The mode is kept in _bestIndex, and mode 0 also replaces SeriesCount, so later
' calls see both values.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Localization
Imports Helpers

Namespace PMT
    Partial Public Class DISPOSTF
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Rebuilds the grids for viewMode: 0 is the link table, 1 and 4 are series-by-row
        ''' matrices, 2 and 3 are single rows of totals, and 5 is a per-series table of rates and
        ''' related values. Rows and columns start at 1 for data, and row 0 and column 0 hold
        ''' captions.
        ''' </summary>
        Private Sub PopulateGrid(ByVal viewMode As Integer)
            Dim b As Integer
            Dim e As Integer
            Dim g As Integer
            Dim i As CellRange

            ' The chosen mode is stored before anything else, and only List1's content is cleared;
            ' List1 later gets only its first column width.
            _bestIndex = viewMode
            List1.Clear(ClearFlags.Content)
            Glsys.BeginUpdate()

            ' g becomes the longest duration over all series, for example Durations 3, 5 and 2
            ' give g = 5.
            g = 0
            For b = 1 To SeriesCount
                If UiDefaults.Durations(b) > g Then
                    g = UiDefaults.Durations(b)
                End If
            Next b

            ' One caption column plus g entry columns, plus one more column; with g = 5 Glsys gets
            ' 7 columns.
            Glsys.Cols.Count = g + 2
            Glsys.Rows.Count = SeriesCount + 1
            Ergeb.BeginUpdate()
            Ergeb.Rows.Count = SeriesCount + 1

            ' Ergeb never has fewer than 16 columns, so fixed indexes up to 8 used by mode 5 are
            ' always valid. For example, RowCount 10 gives 16 columns and RowCount 20 gives 21.
            If viewMode = 1 Or viewMode = 4 Then
                If RowCount >= 15 Then
                    Ergeb.Cols.Count = RowCount + 1
                Else
                    Ergeb.Cols.Count = 16
                End If
            Else
                If SeriesCount >= 15 Then
                    Ergeb.Cols.Count = SeriesCount + 1
                Else
                    Ergeb.Cols.Count = 16
                End If
            End If

            If viewMode = 0 Then
                ' In mode 0 SeriesCount is replaced by UiDefaults.MaxIndex, after the row count
                ' above was already set from the old value.
                SeriesCount = UiDefaults.MaxIndex
                i = Glsys.GetCellRange(0, 0, Glsys.Rows.Count - 1, Glsys.Cols.Count - 1)
                Glsys.Clear(ClearFlags.Content)
                For b = 1 To SeriesCount
                    Glsys(b, 0) = UiDefaults.LabelTexts(b)
                Next b
                Glsys(0, 0) = SharedState.CornerCaption
                ' The caption in cell (0,1) is the sequence caption with a resource text appended.
                Glsys(0, 1) = SharedState.SequenceCaption & GetResourceByIndex(44644)
                With Glsys
                    For b = 0 To .Cols.Count - 1
                        .Cols(b).TextAlign = TextAlignEnum.CenterCenter
                    Next b
                End With
                ' Each series row lists the labels of its incoming links, which are looked up
                ' through IncomingLinkTable as indexes into LabelTexts, in Durations(b) columns.
                For b = 1 To SeriesCount
                    For e = 1 To UiDefaults.Durations(b)
                        Glsys(b, e) = UiDefaults.LabelTexts(UiDefaults.IncomingLinkTable(b, e))
                    Next e
                    ' Columns past this series' own duration are blanked, because a shorter series
                    ' would otherwise keep text from an earlier fill.
                    For e = UiDefaults.Durations(b) + 1 To Glsys.Cols.Count - 1
                        Glsys(b, e) = ""
                    Next e
                Next b
                ' Passes the grid, the row count after the series rows, and 0 to the shared grid
                ' helper once the table is complete.
                ApplyGridAction(Glsys, SeriesCount + 1, 0)
            Else
                ' Ergeb is scrolled back to the top-left cell so a new table is not shown part-way
                ' scrolled.
                Ergeb.TopRow = 0
                Ergeb.LeftCol = 0
                Ergeb.Cols(0).TextAlign = TextAlignEnum.CenterCenter
                Ergeb.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                For b = 1 To Ergeb.Cols.Count - 1
                    Ergeb.Cols(b).TextAlign = TextAlignEnum.CenterCenter
                    Ergeb.Cols(b).TextAlignFixed = TextAlignEnum.CenterCenter
                Next b

                If viewMode = 1 Or viewMode = 4 Then
                    TextBreite.Text = SharedState.CornerCaption & GetResourceByIndex(7656) & SharedState.CornerSuffix
                    ' The first column is 1.2 times the preferred width of the corner caption
                    ' measured in TextBreite, and the remaining client width is split by
                    ' _selectedIndex for column 1; each later column copies the width of the one
                    ' before it.
                    Ergeb.Cols(0).Width = CInt(TextBreite.PreferredWidth * 1.2)
                    Ergeb.Cols(1).Width = CInt((Ergeb.ClientSize.Width - Ergeb.Cols(0).Width) / _selectedIndex)
                    For b = 2 To Ergeb.Cols.Count - 1
                        Ergeb.Cols(b).Width = Ergeb.Cols(b - 1).Width
                    Next b
                    Ergeb.Clear(ClearFlags.Content)
                    Ergeb(0, 0) = SharedState.CornerCaption & GetResourceByIndex(7656) & SharedState.CornerSuffix
                    Ergeb.Cols(0).TextAlign = TextAlignEnum.CenterCenter
                    Ergeb.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                    For b = 1 To SeriesCount
                        Ergeb(b, 0) = UiDefaults.LabelTexts(b)
                    Next b
                    For b = 1 To RowCount
                        ' Column headers are the row numbers 1 to RowCount, formatted with a
                        ' resource format string.
                        Ergeb(0, b) = Format(b, GetResourceByIndex(2254))
                        Ergeb.Cols(b).TextAlign = TextAlignEnum.CenterCenter
                        Ergeb.Cols(b).TextAlignFixed = TextAlignEnum.CenterCenter
                    Next b
                    ' Mode 1 reads _cellValues and mode 4 reads _amountMatrix, both indexed as
                    ' (series, row), and a zero leaves the cell empty.
                    For e = 1 To SeriesCount
                        For b = 1 To RowCount
                            If viewMode = 1 Then
                                If _cellValues(e, b) = 0 Then
                                    Ergeb(e, b) = ""
                                Else
                                    Ergeb(e, b) = CStr(_cellValues(e, b))
                                End If
                            End If
                            If viewMode = 4 Then
                                If _amountMatrix(e, b) = 0 Then
                                    Ergeb(e, b) = ""
                                Else
                                    Ergeb(e, b) = CStr(_amountMatrix(e, b))
                                End If
                            End If
                        Next b
                    Next e
                End If

                ' Modes 2 and 3 turn the layout on its side: series labels run across row 0 and
                ' the totals sit in row 1, with the total caption in cell (1,0).
                If viewMode = 2 Then
                    b = 0
                    e = 0
                    TextBreite.Text = SharedState.CornerCaption & GetResourceByIndex(7656) & SharedState.CornerSuffix
                    Ergeb.Cols(0).TextAlign = TextAlignEnum.CenterCenter
                    Ergeb.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                    Ergeb.Cols(0).Width = CInt(TextBreite.PreferredWidth * 1.2)
                    Ergeb.Cols(1).Width = CInt((Ergeb.ClientSize.Width - Ergeb.Cols(0).Width) / _selectedIndex)
                    For b = 2 To Ergeb.Cols.Count - 1
                        Ergeb.Cols(b).Width = Ergeb.Cols(b - 1).Width
                    Next b
                    For b = 1 To Ergeb.Cols.Count - 1
                        Ergeb.Cols(b).TextAlign = TextAlignEnum.CenterCenter
                        Ergeb.Cols(b).TextAlignFixed = TextAlignEnum.CenterCenter
                    Next b
                    Ergeb.Clear(ClearFlags.Content)
                    Ergeb(0, 0) = SharedState.CornerCaption
                    Ergeb(1, 0) = SharedState.RowTotalCaption
                    For b = 1 To SeriesCount
                        Ergeb(0, b) = UiDefaults.LabelTexts(b)
                    Next b
                    For e = 1 To SeriesCount
                        If _rowTotals(e) = 0 Then
                            Ergeb(1, e) = ""
                        Else
                            Ergeb(1, e) = CStr(_rowTotals(e))
                        End If
                    Next e
                ElseIf viewMode = 3 Then
                    b = 0
                    e = 0
                    ' Unlike the other modes, this clear has no flags argument, and TextBreite
                    ' keeps whatever text an earlier mode left in it.
                    Ergeb.Clear()
                    Ergeb.Cols(0).TextAlign = TextAlignEnum.CenterCenter
                    Ergeb.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                    Ergeb.Cols(0).Width = CInt(TextBreite.PreferredWidth * 1.2)
                    Ergeb.Cols(1).Width = CInt((Ergeb.ClientSize.Width - Ergeb.Cols(0).Width) / _selectedIndex)
                    For b = 2 To Ergeb.Cols.Count - 1
                        Ergeb.Cols(b).Width = Ergeb.Cols(b - 1).Width
                    Next b
                    With Ergeb
                        For b = 1 To .Cols.Count - 1
                            .Cols(b).TextAlign = TextAlignEnum.CenterCenter
                            .Cols(b).TextAlignFixed = TextAlignEnum.CenterCenter
                        Next b
                    End With
                    Ergeb(0, 0) = SharedState.CornerCaption
                    Ergeb(1, 0) = SharedState.ColumnTotalCaption
                    For b = 1 To SeriesCount
                        Ergeb(0, b) = UiDefaults.LabelTexts(b)
                    Next b
                    For e = 1 To SeriesCount
                        If _columnTotals(e) = 0 Then
                            Ergeb(1, e) = ""
                        Else
                            Ergeb(1, e) = CStr(_columnTotals(e))
                        End If
                    Next e
                ElseIf viewMode = 5 Then
                    ' The data table has 7 columns, and an eighth is used only when _dispatchState
                    ' is nonzero and the period is 2 or 4.
                    If _dispatchState = 0 Then
                        _columnIndex = 7
                    ElseIf _currentPeriod = 2 Or _currentPeriod = 4 Then
                        _columnIndex = 8
                    Else
                        _columnIndex = 7
                    End If
                    Ergeb.Cols(0).Width = CInt(TextBreite.PreferredWidth * 1.2)
                    Ergeb.Clear(ClearFlags.Content)
                    Ergeb(0, 0) = SharedState.CornerCaption
                    For b = 1 To SeriesCount
                        Ergeb(b, 0) = UiDefaults.LabelTexts(b)
                    Next b
                    Ergeb.Cols(0).TextAlign = TextAlignEnum.CenterCenter
                    Ergeb.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                    Ergeb(0, 1) = SharedState.InitialRateCaption
                    Ergeb(0, 2) = SharedState.BaseRateCaption
                    Ergeb(0, 3) = SharedState.WeightCaption
                    Ergeb(0, 4) = SharedState.ScaleCaption
                    Ergeb(0, 5) = SharedState.MarkCaption
                    Ergeb(0, 6) = SharedState.FactorCaption
                    Ergeb(0, 7) = SharedState.BalanceCaption
                    ' The column 8 caption for period 2 or 4 is wrapped in the same resource text
                    ' on both sides. When _columnIndex is 7, the following loop blanks it again,
                    ' so the caption only stays when there is an eighth column.
                    If _currentPeriod = 2 Then
                        Ergeb(0, 8) = GetResourceByIndex(2248) & SharedState.AccountCaption & GetResourceByIndex(2248)
                    End If
                    For b = _columnIndex + 1 To Ergeb.Cols.Count - 1
                        Ergeb(0, b) = ""
                    Next b
                    If _currentPeriod = 4 Then
                        Ergeb(0, 8) = GetResourceByIndex(2248) & SharedState.BonusCaption & GetResourceByIndex(2248)
                    End If
                    For b = _columnIndex + 1 To Ergeb.Cols.Count - 1
                        Ergeb(0, b) = ""
                    Next b
                    ' The caption column is made twice the measured text width, and columns 1 to 8
                    ' split what remains evenly by _columnIndex, so with 7 columns column 8 also
                    ' gets that share.
                    Ergeb.Cols(0).Width = TextBreite.PreferredWidth * 2
                    For b = 1 To 8
                        Ergeb.Cols(b).Width = CInt((Ergeb.ClientSize.Width - Ergeb.Cols(0).Width) / _columnIndex)
                    Next b
                    With Ergeb
                        For b = 1 To .Cols.Count - 1
                            .Cols(b).TextAlign = TextAlignEnum.CenterCenter
                            .Cols(b).TextAlignFixed = TextAlignEnum.CenterCenter
                        Next b
                    End With
                    ' Columns 1 to 4 use one number format and columns 5 and 6 use another; a zero
                    ' value shows as an empty cell.
                    For e = 1 To SeriesCount
                        If _initialRates(e) = 0 Then
                            Ergeb(e, 1) = ""
                        Else
                            Ergeb(e, 1) = Format(_initialRates(e), GetResourceByIndex(5492))
                        End If
                        If _baseRates(e) = 0 Then
                            Ergeb(e, 2) = ""
                        Else
                            Ergeb(e, 2) = Format(_baseRates(e), GetResourceByIndex(5492))
                        End If
                        If Weights(e) = 0 Then
                            Ergeb(e, 3) = ""
                        Else
                            Ergeb(e, 3) = Format(Weights(e), GetResourceByIndex(5492))
                        End If
                        If Scales(e) = 0 Then
                            Ergeb(e, 4) = ""
                        Else
                            Ergeb(e, 4) = Format(Scales(e), GetResourceByIndex(5492))
                        End If
                        If Marks(e) = 0 Then
                            Ergeb(e, 5) = ""
                        Else
                            Ergeb(e, 5) = Format(Marks(e), GetResourceByIndex(2254))
                        End If
                        ' Column 6 shows UiDefaults.Factors(e) but is tested on Marks(e), so a
                        ' factor appears only for a series whose mark is nonzero.
                        If Marks(e) = 0 Then
                            Ergeb(e, 6) = ""
                        Else
                            Ergeb(e, 6) = Format(UiDefaults.Factors(e), GetResourceByIndex(2254))
                        End If
                        ' A zero or negative balance shows the resource text itself; a positive
                        ' one uses that text as its format string.
                        If _balanceValues(e) <= 0 Then
                            Ergeb(e, 7) = GetResourceByIndex(44656)
                        Else
                            Ergeb(e, 7) = Format(_balanceValues(e), GetResourceByIndex(44656))
                        End If
                        ' When _dispatchState is 0, _columnIndex stays 7, so no value is written
                        ' here and the balance column is kept.
                        If _currentPeriod = 2 AndAlso _columnIndex > 7 Then
                            If _accountIds(e) = 0 Then
                                Ergeb(e, _columnIndex) = GetResourceByIndex(28086)
                            Else
                                Ergeb(e, _columnIndex) = Format(_accountIds(e), GetResourceByIndex(2254))
                            End If
                        End If
                        ' In period 4 a zero bonus is replaced with 10 in _bonuses itself, even
                        ' when no eighth column is shown, so later readers of the array see 10.
                        If _currentPeriod = 4 Then
                            If _bonuses(e) = 0 Then
                                _bonuses(e) = 10
                            End If
                            If _columnIndex > 7 Then Ergeb(e, _columnIndex) = Format(_bonuses(e), GetResourceByIndex(2254))
                        End If
                    Next e
                End If
            End If

            ' The widths set here apply to every mode and are the ones the grids end up with.
            ' Widths come from measuring a resource text, and List1's first column matches Ergeb's
            ' so the two stay aligned.
            If viewMode = 5 Then
                Dim measureText As String = GetResourceByIndex(44544)
                Dim textWidth As Integer = MeasureTextWidth(Nothing, measureText)
                Ergeb.Cols(0).Width = textWidth
                List1.Cols(0).Width = textWidth
                For b = 1 To Ergeb.Cols.Count - 1
                    Ergeb.Cols(b).Width = textWidth
                Next b
            Else
                Dim measureText As String = GetResourceByIndex(44544)
                Dim textWidth As Integer = MeasureTextWidth(Nothing, measureText)
                Ergeb.Cols(0).Width = textWidth
                List1.Cols(0).Width = textWidth
                ' Ergeb always has at least 16 columns, so the divisor is always 15; for example,
                ' a grid 900 pixels wide gives each data column 60.
                Dim columnWidth As Integer = CInt(Ergeb.Width / Math.Min(Ergeb.Cols.Count + 1, 15))
                For b = 1 To Ergeb.Cols.Count - 1
                    Ergeb.Cols(b).Width = columnWidth
                Next b
            End If

            ' Row 0 of each grid gets a new style with the accent background and blue text, across
            ' all of its current columns.
            With Ergeb
                i = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                i.StyleNew.BackColor = FlexGridHelpers.AccentColor
                i.StyleNew.ForeColor = Color.Blue
            End With
            With Glsys
                i = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                i.StyleNew.BackColor = FlexGridHelpers.AccentColor
                i.StyleNew.ForeColor = Color.Blue
            End With

            ' These calls end the BeginUpdate blocks opened at the start, letting both grids
            ' redraw once with their final content and styles.
            Glsys.EndUpdate()
            Ergeb.EndUpdate()
        End Sub

    End Class
End Namespace
