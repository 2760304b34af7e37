' Handles input edits, layout and context-menu actions for a form holding two flex grids, glsys
' and list2. Each input handler checks its text box, stores the value in a form field, calls
' ResetMatrices, clears glsys, cuts list2 back to one row and resets Button1's caption, so any
' accepted change discards shown results. The resize and splitter handlers apply the same
' column-width rule, driven by ColumnSplitCount. The menu handlers pass the grid the menu was
' opened on to BindObjects or WireObjects.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class markov
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Unchecking shows Lamein and caps NPbox at 2, the same limit ProcessRetries enforces when
    ''' unchecked (10 when checked); Val reads non-numeric text as 0, so it is left alone.
    ''' </summary>
    Private Sub UpdateGridDisplay(sender As Object, e As EventArgs) Handles chkUnendlich.CheckedChanged
        'validaciones
        If chkUnendlich.Checked Then
            Lamein.Visible = False
        Else
            Lamein.Visible = True
            If Val(NPbox.Text) > 2 Then
                NPbox.Text = CStr(2)
            End If
        End If

        'borrar la grilla
        glsys.Clear(ClearFlags.Content)
        ' Setting the count to 1 keeps only row 0 of list2.
        list2.Rows.Count = 1
        Button1.Text = LookupItem(169742)
    End Sub

    Private Sub FormatGridCells(sender As Object, e As EventArgs) Handles MyBase.Resize
        'resizing widths of columns
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid
        Dim grid2 As C1.Win.C1FlexGrid.C1FlexGrid
        Dim k As Integer

        ' A zero or negative ColumnSplitCount becomes 10, which also keeps the division below from
        ' using zero.
        If ColumnSplitCount <= 0 Then
            ColumnSplitCount = 10
        End If

        grid = CType(glsys, C1.Win.C1FlexGrid.C1FlexGrid)
        grid.Cols(0).Width = 100

        ' Data columns share the width left after column 0: client width 700 with ColumnSplitCount
        ' 4 gives (700-100)/4 = 150 each; above 10 the divisor stays 10, giving 60 each.
        If ColumnSplitCount <= 10 Then
            For k = 1 To grid.Cols.Count - 1
                grid.Cols(k).Width = CInt((grid.ClientSize.Width - grid.Cols(0).Width) / ColumnSplitCount)
                grid.Cols(k).TextAlign = TextAlignEnum.CenterCenter
                grid.Cols(k).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
        Else
            For k = 1 To grid.Cols.Count - 1
                grid.Cols(k).Width = CInt((grid.ClientSize.Width - grid.Cols(0).Width) / 10)
                grid.Cols(k).TextAlign = TextAlignEnum.CenterCenter
                grid.Cols(k).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
        End If

        grid = Nothing

        grid2 = CType(list2, C1.Win.C1FlexGrid.C1FlexGrid)
        ' list2 is split 64/36, so a client width of 500 gives 320 and 180; the code needs at
        ' least two columns there.
        grid2.Cols(0).Width = CInt(0.64 * grid2.ClientSize.Width)
        grid2.Cols(1).Width = CInt(0.36 * grid2.ClientSize.Width)

        For k = 0 To grid2.Cols.Count - 1
            grid2.Cols(k).TextAlign = TextAlignEnum.LeftCenter
            grid2.Cols(k).TextAlignFixed = TextAlignEnum.LeftCenter
        Next

        grid2 = Nothing
    End Sub

    ''' <summary>
    ''' Repeats the Resize layout when the sizer's splitter moves, but uses ColumnSplitCount as it
    ''' stands, without the default of 10.
    ''' </summary>
    Private Sub LayoutGridCells(sender As Object, e As C1.Win.C1Sizer.C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
        'resizing widths of columns
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid
        Dim grid2 As C1.Win.C1FlexGrid.C1FlexGrid
        Dim k As Integer

        grid = CType(glsys, C1.Win.C1FlexGrid.C1FlexGrid)
        grid.Cols(0).Width = 100

        If ColumnSplitCount <= 10 Then
            For k = 1 To grid.Cols.Count - 1
                grid.Cols(k).Width = CInt((grid.ClientSize.Width - grid.Cols(0).Width) / ColumnSplitCount)
                grid.Cols(k).TextAlign = TextAlignEnum.CenterCenter
                grid.Cols(k).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
        Else
            For k = 1 To grid.Cols.Count - 1
                grid.Cols(k).Width = CInt((grid.ClientSize.Width - grid.Cols(0).Width) / 10)
                grid.Cols(k).TextAlign = TextAlignEnum.CenterCenter
                grid.Cols(k).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
        End If

        grid = Nothing

        grid2 = CType(list2, C1.Win.C1FlexGrid.C1FlexGrid)
        grid2.Cols(0).Width = CInt(0.64 * grid2.ClientSize.Width)
        grid2.Cols(1).Width = CInt(0.36 * grid2.ClientSize.Width)

        For k = 0 To grid2.Cols.Count - 1
            grid2.Cols(k).TextAlign = TextAlignEnum.LeftCenter
            grid2.Cols(k).TextAlignFixed = TextAlignEnum.LeftCenter
        Next

        grid2 = Nothing
    End Sub

    Private Sub OnGridMouseClick(sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub ValidateSecondaryReading(sender As Object, e As EventArgs) Handles Ein1.LostFocus
        'validaciones
        ' Text that is not a number counts as 0 and gets the same message.
        Dim value1 As Single
        If IsNumeric(ein1.Text) Then value1 = CSng(ein1.Text)
        ' On rejection the field keeps its earlier value, nothing is reset and focus goes back to
        ' the box.
        If value1 <= 0 Then
            MsgBox(LookupItem(170300), MsgBoxStyle.Critical)
            ein1.Focus()
            Exit Sub
        End If
        ' Only positive values reach this point and trigger the reset below.
        SecondaryRatio = value1

        ResetMatrices()
        Button1.Text = LookupItem(169742)

        'borrar la grilla
        glsys.Clear(ClearFlags.All)
        list2.Rows.Count = 1
    End Sub

    Private Sub ValidateTertiaryReading(sender As Object, e As EventArgs) Handles Ein2.LostFocus
        'validaciones
        ' Text that is not a number counts as 0 and gets the same message.
        Dim value2 As Single
        If IsNumeric(ein2.Text) Then value2 = CSng(ein2.Text)
        If value2 <= 0 Then
            MsgBox(LookupItem(170300), MsgBoxStyle.Critical)
            ein2.Focus()
            Exit Sub
        End If
        TertiaryRatio = value2

        ResetMatrices()
        Button1.Text = LookupItem(169742)

        'borrar la grilla
        glsys.Clear(ClearFlags.All)
        list2.Rows.Count = 1
    End Sub

    Private Sub ValidatePrimaryReading(sender As Object, e As EventArgs) Handles Lamein.LostFocus
        'validaciones
        ' Text that is not a number counts as 0 and gets the same message.
        Dim value3 As Single
        If IsNumeric(Lamein.Text) Then value3 = CSng(Lamein.Text)
        If value3 <= 0 Then
            ' Unlike the other two readings, a rejected value shows a different message and does
            ' not return focus to the box.
            MsgBox(LookupItem(170396), MsgBoxStyle.Critical)
            Exit Sub
        End If
        PrimaryRatio = value3

        ResetMatrices()

        'borrar la grilla
        glsys.Clear(ClearFlags.Content)
        Button1.Text = LookupItem(169742)
        glsys.Clear(ClearFlags.All)
        list2.Rows.Count = 1
    End Sub

    Private Sub ProcessRetries(sender As Object, e As EventArgs) Handles NPbox.LostFocus
        'validaciones
        ' Text that is not a number is read as 0, as Val does above, and the box shows it.
        If Not IsNumeric(NPbox.Text) Then NPbox.Text = CStr(0)
        ' CInt rounds fractional text, so "3.7" becomes 4 and "2.5" becomes 2.
        RetryCount = CInt(NPbox.Text)
        If chkUnendlich.Checked Then
            ' Negative counts become 0 and processing continues, though the box text keeps the
            ' negative number.
            If RetryCount < 0 Then
                RetryCount = 0
            End If
            If RetryCount > 10 Then
                ' Above the limit the box, the limit and a looked-up text go to SetHelperIndexed,
                ' and the method exits before resetting matrices or clearing grids.
                SetHelperIndexed(NPbox, 10, LookupItem(152052))
                Exit Sub
            End If
        Else
            If RetryCount < 0 Then
                RetryCount = 0
            End If
            If RetryCount > 2 Then
                SetHelperIndexed(NPbox, 2, LookupItem(152052))
                Exit Sub
            End If
        End If

        ResetMatrices()

        'borrar la grilla
        glsys.Clear(ClearFlags.All)
        list2.Rows.Count = 1
        Button1.Text = LookupItem(169742)
    End Sub

    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ' SourceControl is the control the context menu was opened on; the cast expects that to be
        ' one of the flex grids.
        BindObjects(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), LookupItem(2540))
    End Sub

    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
        ' Same source grid and looked-up text as the save item, passed to WireObjects instead.
        WireObjects(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), LookupItem(2540))
    End Sub

End Class
End Namespace
