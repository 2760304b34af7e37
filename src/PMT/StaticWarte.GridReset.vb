' Rebuilds the form's three flex grids from the current period count and handles the UI events
' that lead into that rebuild. Reset clears and resizes Grid1, Grid3 and ProtGrid, then writes a
' header row and one row per period into Grid3 from FirstColumnValues, SecondColumnValues and
' ThirdColumnCodes. ApplyPeriodCount sets _periodCount and calls Reset only for counts from 2 to
' 30. The leave, refresh and service-level handlers zero _bufferLevels before calling Reset. The
' edit validator stores accepted numbers in the same per-period arrays that Reset reads.
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class StaticWarte
    Inherits System.Windows.Forms.Form

    Private Sub OnTexCopyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim iRows As Integer
        Dim iCols As Integer

        ' The context menu's source control picks the grid: Grid3 on one resource name, ProtGrid
        ' on the other, and Grid1 for any other name.
        If ContextMenuStrip1.SourceControl.Name = GetResourceObject(288680) Then
            iRows = Grid3.Rows.Count
            iCols = Grid3.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name <> GetResourceObject(58726) Then
            iRows = Grid1.Rows.Count
            iCols = Grid1.Cols.Count
        Else
            ' On ProtGrid, a multi-cell selection is copied as its Clip text and the method
            ' returns early. A single cell falls through to whole-grid sizes.
            If ProtGrid.RowSel <> ProtGrid.Row Or ProtGrid.ColSel <> ProtGrid.Col Then
                ' A range is selected: copy it
                Clipboard.SetText(ProtGrid.Clip)
                Exit Sub
            End If
            iRows = ProtGrid.Rows.Count
            iCols = ProtGrid.Cols.Count
        End If

        ' CType throws if the menu was opened on a control that is not a C1FlexGrid.
        ApplyHelperCells(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), iRows, iCols)
    End Sub

    Private Sub OnValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles DetailGrid.ValidateEdit
        Dim sDouble As Single

        ' Only columns 1 to 3 in period rows are checked. For example, with _periodCount 4, an
        ' edit in row 5 passes unchecked.
        If e.Col > 0 And e.Col <= 3 And e.Row > 0 And e.Row <= _periodCount Then
            If IsNumeric(Grid1.Editor.Text) Then
                sDouble = CSng(Grid1.Editor.Text)
                ' Text that is not numeric and negative numbers both reach the error label.
                ' Accepted values are stored at index e.Row, so periods start at 1.
                If sDouble >= 0 Then
                    Select Case e.Col
                        Case 1
                            FirstColumnValues(e.Row) = sDouble
                        Case 2
                            SecondColumnValues(e.Row) = sDouble
                        Case 3
                            ' The value has already passed through Single, so widening it to
                            ' Double adds no precision.
                            LastColumnValues(e.Row) = CDbl(sDouble)
                    End Select
                    Exit Sub
                End If
            End If
            GoTo Exit_ValidateEdit
        End If
        Exit Sub

' The message is shown, the editor is cleared, and the edit is cancelled so the cell stays in edit
' mode.
Exit_ValidateEdit:
        MsgBox(GetResourceObject(61152), MsgBoxStyle.Critical, Me.Text)
        Grid1.Editor.Text = ""
        'Validation error. Bring user back to editing immediately
        e.Cancel = True

    End Sub

    Private Sub ApplyPeriodCount(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Val reads the leading number, so "12abc" gives 12 and empty text gives 0, which falls to
        ' the low branch.
        _periodCount = CInt(Val(NPbox.Text))

        ' Counts outside 2 to 30 skip Reset, so the grids keep their previous shape.
        If _periodCount >= 2 Then
            If _periodCount <= 30 Then
                TabControl1.SelectedIndex = 0
                Reset()
            Else
                ApplyHelperItem(NPbox, 30, GetResourceObject(6828))
            End If
        Else
            ApplyHelperValue(NPbox, 2, GetResourceObject(6828))
        End If
    End Sub

    Public Sub Reset()
        Dim iInd As Integer
        Dim r As C1.Win.C1FlexGrid.CellRange

        RepBox.Visible = False
        LblReplikationen.Visible = False
        RepBox.Text = GetResourceObject(76324)

        ' Grid1 and Grid3 are sized twice, and the later sizes win. With _periodCount 4, Grid3
        ' ends with 5 rows and 11 columns, Grid1 with 14 rows and 7 columns, and ProtGrid with 5
        ' rows and 5 columns.
        Grid1.Clear()
        Grid1.Cols.Count = 7
        Grid1.Rows.Count = _periodCount + 10
        ToolStripStatusLabel1.Text = ""

        Grid3.Clear()
        Grid3.Cols.Count = Math.Max(_periodCount + 1, 6)
        Grid3.Rows.Count = 10 * _periodCount + 10
        AutoSizeGridColumns(Nothing, Nothing)
        ToolStripStatusLabel1.Text = Nothing

        Grid3.Clear()
        Grid3.Cols.Count = 11
        Grid3.Rows.Count = _periodCount + 1

        Grid1.Clear()
        Grid1.Cols.Count = 7
        Grid1.Rows.Count = _periodCount + 10

        ProtGrid.Clear()
        ProtGrid.Cols.Count = _periodCount + 1
        ProtGrid.Rows.Count = _periodCount + 1
        ToolStripStatusLabel1.Text = Nothing
        AutoSizeGridColumns(Nothing, Nothing)

        ' column headers
        Grid3.SetData(0, 0, GetResourceObject(7742))
        ' The eleven headers fill columns 0 to 10, matching Cols.Count 11. Adding a header also
        ' needs a larger column count.
        Grid3.SetData(0, 1, GetResourceObject(41188))
        Grid3.SetData(0, 2, GetResourceObject(294966))
        Grid3.SetData(0, 3, GetResourceObject(289890))
        Grid3.SetData(0, 4, GetResourceObject(288784))
        Grid3.SetData(0, 5, GetResourceObject(294994))
        Grid3.SetData(0, 6, GetResourceObject(291420))
        Grid3.SetData(0, 7, GetResourceObject(289914))
        Grid3.SetData(0, 8, GetResourceObject(289220))
        Grid3.SetData(0, 9, GetResourceObject(295020))
        Grid3.SetData(0, 10, GetResourceObject(4696))

        ' Only rows 1 to _periodCount are filled, so each source array needs at least _periodCount
        ' + 1 elements. Columns 4 to 10 stay empty.
        For iInd = 1 To _periodCount
            Grid3.SetData(iInd, 0, Format(iInd, GetResourceObject(2254)))
            Grid3.SetData(iInd, 1, Format(FirstColumnValues(iInd), GetResourceObject(2254)))
            Grid3.SetData(iInd, 2, Format(SecondColumnValues(iInd), GetResourceObject(5492)))
            Grid3.SetData(iInd, 3, Format(ThirdColumnCodes(iInd), GetResourceObject(2254)))
        Next

        With Grid3
            ' The range spans the whole header row using the current column count.
            r = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            r.StyleNew.BackColor = Color.Yellow
            r.StyleNew.ForeColor = Color.Blue
        End With

    End Sub

    Private Sub OnSboxLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sbox.Leave
        ' Zeroes every buffer level, rebuilds the grids and returns to the first tab. The two
        ' handlers below use the same sequence.
        Array.Clear(_bufferLevels, 0, _bufferLevels.Length)
        Reset()
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub OnHboxLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Hbox.Leave
        Array.Clear(_bufferLevels, 0, _bufferLevels.Length)
        Reset()
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub OnRefreshButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Array.Clear(_bufferLevels, 0, _bufferLevels.Length)
        Reset()
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub OnPlaceholderClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub OnAlphaServiceLevelClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlphaServicegradToolStripMenuItem.Click
        ' The two menu checks swap. Both branches set the same label text, and the label is
        ' overwritten again at the end.
        If BetaServicegradToolStripMenuItem.Checked Then
            BetaServicegradToolStripMenuItem.Checked = False
            AlphaServicegradToolStripMenuItem.Checked = True
            BetaLabel.Text = GetResourceObject(295522)
        Else
            BetaServicegradToolStripMenuItem.Checked = True
            AlphaServicegradToolStripMenuItem.Checked = False
            BetaLabel.Text = GetResourceObject(295522)
        End If

        Array.Clear(_bufferLevels, 0, _bufferLevels.Length)
        Reset()
        TabControl1.SelectedIndex = 0
        BetaLabel.Text = GetResourceObject(293988)
    End Sub
End Class
End Namespace
