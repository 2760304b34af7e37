' Handles the form's grid context-menu commands and checks the NZein text box when focus leaves
' it. Print and both copy commands start from the control that opened the grid context menu. The
' copy commands match that control's name against two string resources to pick the first or second
' grid, then pass its row and column counts to fgKopieren or fgKopierenTex. Leaving NZein accepts
' only 4 or 12, stores it in _fixedRowCount, fills _coefficients, writes twelve coefficients into
' the section boxes, and shows boxes 5 to 12 only when the value is 12.
Namespace PMT
    Partial Class Winters
        Inherits System.Windows.Forms.Form

        Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
            ' Passes the context menu's source control straight to PrintGridReport, with a string
            ' resource as the second argument; no grid lookup is done here.
            PrintGridReport(GetSourceControl(GetGridContextMenu(Me)), GetString(2540))
        End Sub

        Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
            Dim rowCount, colCount As Integer
            ' The source control's name selects the grid whose size is read. If it matches neither
            ' resource string, both counts keep the zero that Dim gives Integers, and those zeros
            ' are passed to fgKopieren.
            If CompareStrings(GetControlName(GetSourceControl(GetGridContextMenu(Me))), GetString(32502), False) = 0 Then
                rowCount = GetRowCount(GetRows(GetFirstGrid(Me)))
                colCount = GetColumnCount(GetColumns(GetFirstGrid(Me)))
            ElseIf CompareStrings(GetControlName(GetSourceControl(GetGridContextMenu(Me))), GetString(32454), False) = 0 Then
                rowCount = GetRowCount(GetRows(GetSecondGrid(Me)))
                colCount = GetColumnCount(GetColumns(GetSecondGrid(Me)))
            End If

            fgKopieren(GetSourceControl(GetGridContextMenu(Me)), rowCount, colCount)
        End Sub

        ''' <summary>
        ''' Same grid lookup as OnCopyClick, but the size is applied as an offset.
        ''' </summary>
        Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXClipboardToolStripMenuItem.Click
            Dim rowCount, colCount As Integer
            ' The grid is chosen exactly as in OnCopyClick, with the same zero counts when neither
            ' name matches, but the counts go to fgKopierenTex.
            If CompareStrings(GetControlName(GetSourceControl(GetGridContextMenu(Me))), GetString(32502), False) = 0 Then
                rowCount = GetRowCount(GetRows(GetFirstGrid(Me)))
                colCount = GetColumnCount(GetColumns(GetFirstGrid(Me)))
            ElseIf CompareStrings(GetControlName(GetSourceControl(GetGridContextMenu(Me))), GetString(32454), False) = 0 Then
                rowCount = GetRowCount(GetRows(GetSecondGrid(Me)))
                colCount = GetColumnCount(GetColumns(GetSecondGrid(Me)))
            End If

            fgKopierenTex(GetSourceControl(GetGridContextMenu(Me)), rowCount, colCount)
        End Sub

        Private Sub ApplySeasonLength(sender As Object, e As EventArgs) Handles NZein.Leave
            ' Only 4 and 12 pass. Both conversions run because Or does not short-circuit. Entering
            ' 6 resets the box to "4", returns focus to it and exits before _fixedRowCount or
            ' _coefficients change.
            If Not (ConvertToInteger(GetTextBoxText(GetNZein(Me))) = 4 Or ConvertToInteger(GetTextBoxText(GetNZein(Me))) = 12) Then
                SetTextBoxText(GetNZein(Me), IntToString(4))
                TryFocusControl(GetNZein(Me))
                Exit Sub
            End If

            ' _fixedRowCount sets how many coefficients are refreshed. _columnIndex is a field
            ' rather than a local, so after either loop it holds _fixedRowCount + 1, that is 5 or
            ' 13.
            _fixedRowCount = ConvertToInteger(GetTextBoxText(GetNZein(Me)))
            ' The first default alone decides the source for every index. If it is nonzero, the
            ' defaults are copied; if it is zero, every refreshed entry becomes 1.0.
            If AppResources.FontDefaults.DefaultCoefficients(1) <> 0 Then
                For _columnIndex = 1 To _fixedRowCount
                    _coefficients(_columnIndex) = AppResources.FontDefaults.DefaultCoefficients(_columnIndex)
                Next
            Else
                For _columnIndex = 1 To _fixedRowCount
                    _coefficients(_columnIndex) = 1.0F
                Next
            End If

            ' All twelve boxes are written whatever the count. With 4, the loops touch only
            ' entries 1 to 4, so boxes 5 to 12 show whatever _coefficients held before. Each value
            ' is formatted with the same resource format string.
            SetTextBoxText(GetSectionPanel1(Me), FormatValue(_coefficients(1), GetString(6982)))
            SetTextBoxText(GetSectionPanel2(Me), FormatValue(_coefficients(2), GetString(6982)))
            SetTextBoxText(GetSectionPanel3(Me), FormatValue(_coefficients(3), GetString(6982)))
            SetTextBoxText(GetSectionPanel4(Me), FormatValue(_coefficients(4), GetString(6982)))
            SetTextBoxText(GetSectionPanel5(Me), FormatValue(_coefficients(5), GetString(6982)))
            SetTextBoxText(GetSectionPanel6(Me), FormatValue(_coefficients(6), GetString(6982)))
            SetTextBoxText(GetSectionPanel7(Me), FormatValue(_coefficients(7), GetString(6982)))
            SetTextBoxText(GetSectionPanel8(Me), FormatValue(_coefficients(8), GetString(6982)))
            SetTextBoxText(GetSectionPanel9(Me), FormatValue(_coefficients(9), GetString(6982)))
            SetTextBoxText(GetSectionPanel10(Me), FormatValue(_coefficients(10), GetString(6982)))
            SetTextBoxText(GetSectionPanel11(Me), FormatValue(_coefficients(11), GetString(6982)))
            SetTextBoxText(GetSectionPanel12(Me), FormatValue(_coefficients(12), GetString(6982)))

            ' Boxes 1 to 4 are shown for both accepted values.
            SetControlVisible(GetSectionPanel1(Me), True)
            SetControlVisible(GetSectionPanel2(Me), True)
            SetControlVisible(GetSectionPanel3(Me), True)
            SetControlVisible(GetSectionPanel4(Me), True)

            ' Only 4 or 12 can reach this test, so this branch means 4. It hides boxes 5 to 12 and
            ' their Faktlab labels; the Else branch, for 12, shows them all.
            If _fixedRowCount <= 4 Then
                SetControlVisible(GetSectionPanel5(Me), False)
                SetControlVisible(GetSectionPanel6(Me), False)
                SetControlVisible(GetSectionPanel7(Me), False)
                SetControlVisible(GetSectionPanel8(Me), False)
                SetControlVisible(GetSectionPanel9(Me), False)
                SetControlVisible(GetSectionPanel10(Me), False)
                SetControlVisible(GetSectionPanel11(Me), False)
                SetControlVisible(GetSectionPanel12(Me), False)
                SetControlVisible(GetFaktlab5(Me), False)
                SetControlVisible(GetFaktlab6(Me), False)
                SetControlVisible(GetFaktlab7(Me), False)
                SetControlVisible(GetFaktlab8(Me), False)
                SetControlVisible(GetFaktlab9(Me), False)
                SetControlVisible(GetFaktlab10(Me), False)
                SetControlVisible(GetFaktlab11(Me), False)
                SetControlVisible(GetFaktlab12(Me), False)
            Else
                SetControlVisible(GetSectionPanel5(Me), True)
                SetControlVisible(GetSectionPanel6(Me), True)
                SetControlVisible(GetSectionPanel7(Me), True)
                SetControlVisible(GetSectionPanel8(Me), True)
                SetControlVisible(GetSectionPanel9(Me), True)
                SetControlVisible(GetSectionPanel10(Me), True)
                SetControlVisible(GetSectionPanel11(Me), True)
                SetControlVisible(GetSectionPanel12(Me), True)
                SetControlVisible(GetFaktlab5(Me), True)
                SetControlVisible(GetFaktlab6(Me), True)
                SetControlVisible(GetFaktlab7(Me), True)
                SetControlVisible(GetFaktlab8(Me), True)
                SetControlVisible(GetFaktlab9(Me), True)
                SetControlVisible(GetFaktlab10(Me), True)
                SetControlVisible(GetFaktlab11(Me), True)
                SetControlVisible(GetFaktlab12(Me), True)
            End If
        End Sub

        ''' <summary>
        ''' This handler has no Handles clause, so it runs only if other code attaches it to a Paint
        ''' event, and its body then draws nothing.
        ''' </summary>
        Private Sub OnGridPaint(sender As Object, e As System.Windows.Forms.PaintEventArgs)
        End Sub
    End Class
End Namespace
