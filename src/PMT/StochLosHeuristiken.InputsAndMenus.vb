' Event handlers for the form's parameter boxes, method menu and result grid. They share state
' fields: IterationCount, ScaleFactor, InitialTemperature, ShowDetails, and the BaseValues and
' MaxStocks arrays. Leaving NPbox sets IterationCount and sizes the grids. Leaving CVBox later
' loops rows 1 to IterationCount, and the paste handler also reads and writes those arrays, so
' both depend on a valid count being set first. Leaving any parameter box discards earlier results
' in Fg3 and Fg1 and returns the user to the first tab page.
Namespace PMT
    Partial Public Class StochLosHeuristiken
        Inherits System.Windows.Forms.Form


        ''' <summary>
        ''' Stores the typed value in InitialTemperature, then invalidates results computed with the
        ''' old value.
        ''' </summary>
        Private Sub OnBetazielLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles betaziel.Leave
            Dim BereichFg3, BereichFg1 As C1.Win.C1FlexGrid.CellRange
            InitialTemperature = ConvertToFloat(GetTextBoxText(GetBetaziel(Me)))
            ' Fg3 is cleared from row 1 and from column TitleRow to its last cell, so header row 0
            ' survives. Fg1 is cleared from row 1 across every column, which keeps only its header
            ' row.
            BereichFg3 = GetCellRange11(GetFg3(Me), 1, TitleRow, GetRowCount(GetGridRows(GetFg3(Me))) - 1, GetColumnCount(GetGridColumns(GetFg3(Me))) - 1)
            BereichFg3.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            BereichFg1 = GetCellRange11(GetFg1(Me), 1, 0, GetRowCount(GetGridRows(GetFg1(Me))) - 1, GetColumnCount(GetGridColumns(GetFg1(Me))) - 1)
            BereichFg1.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            SetTabControlSelectedIndex(GetTabControl1(Me), 0)
        End Sub

        ''' <summary>
        ''' Changing sbox invalidates results like the other boxes do, but reads no value here.
        ''' </summary>
        Private Sub OnSBoxLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbox.Leave
            Dim BereichFg3, BereichFg1 As C1.Win.C1FlexGrid.CellRange
            BereichFg3 = GetCellRange11(GetFg3(Me), 1, TitleRow, GetRowCount(GetGridRows(GetFg3(Me))) - 1, GetColumnCount(GetGridColumns(GetFg3(Me))) - 1)
            BereichFg3.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            BereichFg1 = GetCellRange11(GetFg1(Me), 1, 0, GetRowCount(GetGridRows(GetFg1(Me))) - 1, GetColumnCount(GetGridColumns(GetFg1(Me))) - 1)
            BereichFg1.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            SetTabControlSelectedIndex(GetTabControl1(Me), 0)
        End Sub

        ''' <summary>
        ''' Same invalidation as for sbox, for hbox.
        ''' </summary>
        Private Sub OnHBoxLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hbox.Leave
            Dim BereichFg3, BereichFg1 As C1.Win.C1FlexGrid.CellRange
            BereichFg3 = GetCellRange11(GetFg3(Me), 1, TitleRow, GetRowCount(GetGridRows(GetFg3(Me))) - 1, GetColumnCount(GetGridColumns(GetFg3(Me))) - 1)
            BereichFg3.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            BereichFg1 = GetCellRange11(GetFg1(Me), 1, 0, GetRowCount(GetGridRows(GetFg1(Me))) - 1, GetColumnCount(GetGridColumns(GetFg1(Me))) - 1)
            BereichFg1.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            SetTabControlSelectedIndex(GetTabControl1(Me), 0)
        End Sub

        ''' <summary>
        ''' Accepts an IterationCount only between 2 and 50.
        ''' </summary>
        Private Sub OnNpBoxLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NPbox.Leave
            Dim von As Integer
            Dim Bereich As C1.Win.C1FlexGrid.CellRange
            IterationCount = ConvertToInteger(GetTextBoxText(GetNPbox(Me)))
            ' An out-of-range entry writes the nearest bound back through a helper and exits
            ' before any grid is resized. For example, 1 becomes 2 and 80 becomes 50.
            If IterationCount < 2 Then
                SetHelperIndexed(GetNPbox(Me), 2, ResolveIndexedValue(6828))
                Exit Sub
            End If
            If IterationCount > 50 Then
                StoreHelperIndexed(GetNPbox(Me), 50, ResolveIndexedValue(6828))
                Exit Sub
            End If
            ' Fg3 gets header row 0 plus one row per period. Fg1 gets 8 columns and ten more rows
            ' than Fg3. For example, 12 periods give Fg3 13 rows and Fg1 23 rows.
            SetRowCount(GetGridRows(GetFg3(Me)), IterationCount + 1)
            SetColumnCount(GetGridColumns(GetFg1(Me)), 8)
            SetRowCount(GetGridRows(GetFg1(Me)), IterationCount + 11)
            ' Called directly with no sender or event arguments.
            AutoSizeGridColumns(Nothing, Nothing)
            Bereich = GetCellRange11(GetFg1(Me), 1, 0, GetRowCount(GetGridRows(GetFg1(Me))) - 1, GetColumnCount(GetGridColumns(GetFg1(Me))) - 1)
            Bereich.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            ' Numbers rows 1 to IterationCount in column 0 of Fg3, using the format from
            ' ResolveIndexedValue(2254).
            For von = 1 To IterationCount
                SetGridCell(GetFg3(Me), von, 0, FormatValue(von, ResolveIndexedValue(2254)))
            Next
            SetTabControlSelectedIndex(GetTabControl1(Me), 0)
        End Sub

        ''' <summary>
        ''' The four method items act as one exclusive choice: each click handler checks its own
        ''' item and unchecks the other three.
        ''' </summary>
        Private Sub OnSilverMealClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SilverMealToolStripMenuItem.Click
            SetMenuItemChecked(GetSilverMealMenuItem(Me), True)
            SetMenuItemChecked(GetUnitCostMenuItem(Me), False)
            SetMenuItemChecked(GetTotalCostMenuItem(Me), False)
            SetMenuItemChecked(GetGroffMenuItem(Me), False)
        End Sub

        Private Sub OnUnitCostClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StückkostenToolStripMenuItem.Click
            SetMenuItemChecked(GetUnitCostMenuItem(Me), True)
            SetMenuItemChecked(GetSilverMealMenuItem(Me), False)
            SetMenuItemChecked(GetTotalCostMenuItem(Me), False)
            SetMenuItemChecked(GetGroffMenuItem(Me), False)
        End Sub

        Private Sub OnTotalCostClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GesamtkostenverfahrenToolStripMenuItem.Click
            SetMenuItemChecked(GetTotalCostMenuItem(Me), True)
            SetMenuItemChecked(GetUnitCostMenuItem(Me), False)
            SetMenuItemChecked(GetSilverMealMenuItem(Me), False)
            SetMenuItemChecked(GetGroffMenuItem(Me), False)
        End Sub

        ''' <summary>
        ''' Toggles the Log2 item and copies its new checked state into ShowDetails, so the two
        ''' always agree.
        ''' </summary>
        Private Sub OnProtocolClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProtokollToolStripMenuItem1.Click
            If IsMenuItemChecked(GetLog2MenuItem(Me)) Then
                SetMenuItemChecked(GetLog2MenuItem(Me), False)
                ShowDetails = False
            Else
                SetMenuItemChecked(GetLog2MenuItem(Me), True)
                ShowDetails = True
            End If
        End Sub

        Private Sub OnGroffClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroffToolStripMenuItem.Click
            SetMenuItemChecked(GetTotalCostMenuItem(Me), False)
            SetMenuItemChecked(GetUnitCostMenuItem(Me), False)
            SetMenuItemChecked(GetSilverMealMenuItem(Me), False)
            SetMenuItemChecked(GetGroffMenuItem(Me), True)
        End Sub

        ''' <summary>
        ''' Derives MaxStocks from the factor typed into CVBox. The factor is capped at 0.4. For
        ''' example, a factor of 0.25 and a base value of 200 give 50, while an entry of 0.6 is
        ''' reduced to 0.4 and gives 80.
        ''' </summary>
        Private Sub ComputeScaledResults(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CVBox.Leave
            Dim von, ii As Integer
            Dim BereichFg3, BereichFg1 As C1.Win.C1FlexGrid.CellRange
            ScaleFactor = ConvertToFloat(GetTextBoxText(GetCVBox(Me)))
            If ScaleFactor > 0.4 Then
                ' Writes the cap back into the box, formatted with the pattern from
                ' ResolveIndexedValue(6572), so the box shows the value actually used.
                SetTextBoxText(GetCVBox(Me), ConvertToFloat(DoubleToText(0.4)).ToString(CStr(ResolveIndexedValue(6572))))
                ScaleFactor = 0.4F
            End If
            ' Needs BaseValues and MaxStocks to have indexes up to IterationCount.
            For von = 1 To IterationCount
                MaxStocks(von) = ScaleFactor * BaseValues(von)
            Next
            ' Old results are cleared after MaxStocks is recomputed. The loop below then refills
            ' column SummaryRow of Fg3 with the new values.
            BereichFg3 = GetCellRange11(GetFg3(Me), 1, TitleRow, GetRowCount(GetGridRows(GetFg3(Me))) - 1, GetColumnCount(GetGridColumns(GetFg3(Me))) - 1)
            BereichFg3.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            BereichFg1 = GetCellRange11(GetFg1(Me), 1, 0, GetRowCount(GetGridRows(GetFg1(Me))) - 1, GetColumnCount(GetGridColumns(GetFg1(Me))) - 1)
            BereichFg1.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            For ii = 1 To IterationCount
                SetGridCell(GetFg3(Me), ii, SummaryRow, FormatValue(MaxStocks(ii), ResolveIndexedValue(281150)))
            Next
        End Sub

        Private Sub OnNoOpEvent(ByVal sender As System.Object, ByVal e As System.EventArgs)

        End Sub

        ''' <summary>
        ''' Handles clipboard keys for Fg3. The target cell comes from the mouse row and column, not
        ''' from the grid cursor.
        ''' </summary>
        Private Sub HandleGridKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fg3.KeyDown
            Dim Kopieren, Einfuegen As Boolean
            Dim gewählterInhalt As String
            Dim Pos_Zeile, Pos_Spalte As Integer
            Pos_Zeile = GetMouseRow(GetFg3(Me))
            Pos_Spalte = GetMouseColumn(GetFg3(Me))
            Try
                ' Modifiers are compared with =, so a key combination with an extra modifier, such
                ' as Ctrl+Shift+C, does not match.
                If GetKeyCode(e) = Keys.C And GetKeyModifiers(e) = Keys.Control Then
                    '* Prozedure bei Ctrl+C
                    Kopieren = True
                End If
                ' Ctrl+X is treated as copy; no cells are cleared.
                If GetKeyCode(e) = Keys.X And GetKeyModifiers(e) = Keys.Control Then
                    '* Prozedure bei Ctrl+X
                    Kopieren = True
                End If
                If GetKeyCode(e) = Keys.Insert And GetKeyModifiers(e) = Keys.Control Then
                    '* Prozedure bei Ctrl+Insert
                    Kopieren = True
                End If
                If GetKeyCode(e) = Keys.V And GetKeyModifiers(e) = Keys.Control Then
                    '* Prozedure bei Ctrl+v
                    Einfuegen = True
                End If
                If GetKeyCode(e) = Keys.Insert And GetKeyModifiers(e) = Keys.Shift Then
                    Einfuegen = True
                End If
                ' Copy replaces the clipboard text with the grid's Clip text for the current
                ' selection.
                If Kopieren Then
                    ClearClipboard()
                    SetClipboardText(GetGridClip(GetFg3(Me)))
                ElseIf Einfuegen Then
                    gewählterInhalt = CStr(GetClipboardText())
                    ' Only numeric text is pasted. A value in column 1 sets BaseValues and one in
                    ' column 2 sets MaxStocks. A paste into any other column changes only the cell
                    ' text.
                    If IsNumericValue(gewählterInhalt) Then
                        If Pos_Spalte = 1 Then
                            BaseValues(Pos_Zeile) = ParseSingle(gewählterInhalt)
                        ElseIf Pos_Spalte = 2 Then
                            MaxStocks(Pos_Zeile) = ParseSingle(gewählterInhalt)
                            ' A hand-entered stock no longer follows the CVBox factor, so the
                            ' factor box is blanked.
                            SetTextBoxText(GetCVBox(Me), "")
                        End If
                        SetGridCell(GetFg3(Me), Pos_Zeile, Pos_Spalte, gewählterInhalt)
                    Else
                        ' Non-numeric clipboard text is dropped by marking the key as handled.
                        SetKeyHandled(e, True)
                    End If
                End If
            Catch ex As Exception
                SetKeyHandled(e, True)
                MessageBox.Show(ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Puts focus on the period-count label when the form first appears, ignoring any error.
        ''' </summary>
        Private Sub OnFormShown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
            Try
                SelectControl(GetLblAnzahlPerioden(Me))
            Catch ex As Exception
            End Try
        End Sub

        Private Sub OnHelpClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
            HilfeAufrufen()
        End Sub

        ''' <summary>
        ''' DirectCast throws InvalidCastException if obj is not IDisposable. If obj is Nothing, the
        ''' Dispose call throws NullReferenceException.
        ''' </summary>
        Friend Shared Sub DisposeObject(ByVal obj As Object)
            DirectCast(obj, IDisposable).Dispose()
        End Sub
    End Class
End Namespace
