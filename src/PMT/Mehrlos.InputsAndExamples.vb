' Handles the input and example menus of a form that shows per-product statistics in a grid, a
' Gantt chart and a FlexChart. The key handlers filter what can be typed into text boxes and the
' grid editor. The product count box, checked when it loses focus, holds the count in
' _maxAllowedValue. That count sizes the grid and the sizer row and drives which array entries
' PopulateStatisticsGrid shows. Every product count accepted by ValidateProductCount rebuilds the
' grid, resets the Gantt chart and clears the chart series.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class Mehrlos
        Inherits Form

        Public Sub Numein(sender As Object, e As KeyPressEventArgs)
            ' Clearing the error first removes a message left by an earlier rejected key once a
            ' valid key arrives.
            GetErrorProvider(Me).SetError(sender, "")
            If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
                GetErrorProvider(Me).SetError(sender, Localization.SharedState.DigitsOnlyMessage)
                ' Marking the event handled stops the rejected character from reaching the
                ' control.
                e.Handled = True
            End If
        End Sub

        Public Sub NumeinFG(sender As Object, e As KeyPressEditEventArgs)
            GetErrorProvider(Me).SetError(GetGlsys(Me).Editor, "")
            ' Because And binds tighter than Or, the check reads as digit, or control, or (the
            ' DefaultValue character while the editor text does not yet contain it), so that
            ' character is allowed once per entry.
            If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Geometry.UiDefaults.DefaultValue And GetGlsys(Me).Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1) Then
                GetErrorProvider(Me).SetError(GetGlsys(Me).Editor, Localization.SharedState.OkOnly2)
                e.Handled = True
            End If
        End Sub

        Private Sub ResetGridContents()
            GetGlsys(Me).GetCellRange(1, 0, GetGlsys(Me).Rows.Count - 1, GetGlsys(Me).Cols.Count - 1)
            ' Only cell contents are cleared, so styles and formats stay before the rows are
            ' filled again.
            GetGlsys(Me).Clear(ClearFlags.Content)
            FillIndexedRows()
        End Sub

        Private Sub FillIndexedRows()
            PopulateStatisticsGrid()
        End Sub

        Private Sub PopulateStatisticsGrid()
            ' Row 0 holds the headers and rows 1 to _maxAllowedValue hold one product each, so
            ' every data array must have at least _maxAllowedValue + 1 elements.
            GetGlsys(Me).Rows.Count = _maxAllowedValue + 1
            GetGlsys(Me)(0, 0) = Localization.SharedState.NumberHeader & GetResourceObject(173340)
            GetGlsys(Me)(0, 1) = Localization.SharedState.WidthHeader & GetResourceObject(173348)
            GetGlsys(Me)(0, 2) = Localization.SharedState.BaseHeader & GetResourceObject(173362)
            GetGlsys(Me)(0, 3) = Localization.SharedState.MeanHeader & GetResourceObject(173376)
            GetGlsys(Me)(0, 4) = Localization.SharedState.MedianHeader & GetResourceObject(173390)
            GetGlsys(Me)(0, 5) = Localization.SharedState.RangeHeader & GetResourceObject(173404)
            For index As Integer = 1 To _maxAllowedValue
                GetGlsys(Me)(index, 0) = Format(index, GetResourceObject(2254))
                GetGlsys(Me)(index, 1) = Format(_columnWidths(index), GetResourceObject(2440))
                GetGlsys(Me)(index, 2) = Format(_baseValues(index), GetResourceObject(2440))
                GetGlsys(Me)(index, 3) = Format(_meanValues(index), GetResourceObject(2440))
                GetGlsys(Me)(index, 4) = Format(_medianValues(index), GetResourceObject(2440))
                GetGlsys(Me)(index, 5) = Format(_rangeValues(index), GetResourceObject(31814))
            Next
            EndGridUpdate(GetGlsys(Me))
            ' The sizer row fits the header height times all rows plus 3, so 4 products with a
            ' 20-pixel row height give 20 * 5 + 3 = 103.
            GetC1Sizer1(Me).Grid.Rows(1).Size = GetGlsys(Me).Rows(0).HeightDisplay * (_maxAllowedValue + 1) + 3
        End Sub

        Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
            ' The component is disposed before the form is closed.
            DisposeComponent(Me)
            CloseForm(Me)
        End Sub

        Private Sub OnExample1Click(sender As Object, e As EventArgs) Handles Beispiel1ToolStripMenuItem.Click
            SetZaehl(1)
        End Sub

        Private Sub OnExample2Click(sender As Object, e As EventArgs) Handles Beispiel2ToolStripMenuItem.Click
            SetZaehl(2)
        End Sub

        Private Sub OnExample3Click(sender As Object, e As EventArgs) Handles Beispiel3ToolStripMenuItem.Click
            SetZaehl(3)
        End Sub

        Private Sub OnExample4Click(sender As Object, e As EventArgs) Handles Beispiel4ToolStripMenuItem.Click
            SetZaehl(4)
        End Sub

        Private Sub OnNoOpClick(sender As Object, e As EventArgs)
        End Sub

        Private Sub ValidateProductCount(sender As Object, e As EventArgs) Handles NPbox.LostFocus
            ' Val reads only the leading numeric part of the text and CInt rounds it, so "3.6x"
            ' becomes 4 and empty text becomes 0.
            Dim newValue As Integer = CInt(Val(GetProductCountBox(Me).Text))
            ' Values outside 2 to 10 are corrected in the box and leave all state unchanged, so 12
            ' is capped to 10 without a rebuild.
            If newValue < 2 Then
                RaiseToMinimum(GetProductCountBox(Me), 2, Localization.SharedState.ValueRangeMessage)
                Exit Sub
            End If
            If newValue > 10 Then
                CapAtMaximum(GetProductCountBox(Me), 10, Localization.SharedState.ValueRangeMessage)
                Exit Sub
            End If
            _maxAllowedValue = newValue
            _pageSize = _maxAllowedValue
            ' This height omits the +3 that PopulateStatisticsGrid adds, and the later call
            ' replaces it.
            GetC1Sizer1(Me).Grid.Rows(1).Size = GetGlsys(Me).Rows(0).HeightDisplay * (_maxAllowedValue + 1)
            ResetGridContents()
            PopulateStatisticsGrid()
            GetFirstButton(Me).Text = GetResourceObject(5418) & Localization.SharedState.ButtonCaption
            ResetGantt(GetGanttChart(Me))
            RefreshGantt(GetGanttChart(Me))
            GetGanttChart(Me).Visible = True
            ' Old series are removed because they no longer match the new product count.
            CType(GetFlexChartControl(Me), C1.Win.Chart.FlexChart).Series.Clear()
        End Sub

    End Class
End Namespace
