' Keeps the square grid glsys in step with the link data in Geometry.UiDefaults, where LinkTable
' holds node pairs, LinkValues their weights and Slots a 30 by 30 weight matrix. Before the editor
' dialog opens, DatenUebergabe copies Slots into LinkValues. Afterwards, DatenUebernahme rebuilds
' Slots from the links and calls Gridauf to fill the grid. Gridauf then calls
' FormatGridsAndDrawNetwork, which sizes and colors list1, list2 and glsys and redraws through
' bild3. NumeinFG filters keys typed into grid cells.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class shortrt
    Inherits Form

    ''' <summary>
    ''' The error is cleared on every key. Outside the header row and column, a key is refused
    ''' unless it is a digit, a control key, or the DefaultValue character while the editor text
    ''' does not yet contain it. A refused key gets e.Handled, so it is not inserted, and the
    ''' OkOnly2 message is shown.
    ''' </summary>
    Public Sub NumeinFG(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)

        ErrorProvider1.SetError(glsys.Editor, "")
        If e.Col > 0 And e.Row > 0 Then
            If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And glsys.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
                ErrorProvider1.SetError(glsys.Editor, Localization.SharedState.OkOnly2)
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub FormatGridsAndDrawNetwork(ByVal a As Object, ByVal b As System.EventArgs)

        Try
            Dim flx1B As C1FlexGrid
            Dim c As Integer
            Dim flx2C As C1FlexGrid
            Dim flxSys As C1FlexGrid

            Dim rng As C1.Win.C1FlexGrid.CellRange

            ' A count of zero falls back to 10, so glsys still gets label columns.
            If _columnCount = 0 Then
                _columnCount = 10
            End If

            flx1B = Me.list1
            flx1B.Cols.Count = 3
            flx1B.Cols.Fixed = 0
            For c = 0 To flx1B.Cols.Count - 1
                ' Each of the three columns gets a third of the client width, so 300 px gives 100
                ' px each.
                flx1B.Cols(c).Width = CInt(flx1B.ClientSize.Width / flx1B.Cols.Count)
                flx1B.Cols(c).TextAlign = TextAlignEnum.LeftCenter
                flx1B.Cols(c).TextAlignFixed = TextAlignEnum.LeftCenter
            Next
            flx1B = Nothing

            flx2C = Me.list2
            flx2C.Cols.Count = 1
            flx2C.Cols.Fixed = 0
            flx2C.Cols(0).Width = flx2C.ClientSize.Width
            flx2C.Cols(0).TextAlign = TextAlignEnum.LeftCenter
            flx2C.Cols(0).TextAlignFixed = TextAlignEnum.LeftCenter
            flx2C = Nothing

            flxSys = Me.glsys
            flxSys.Cols.Count = _columnCount + 1
            flxSys.Cols.Fixed = 0
            For c = 0 To flxSys.Cols.Count - 1
                ' The divisor is capped at 10. With 5 nodes, each of the 6 columns gets a sixth of
                ' the width. With 20 nodes, each of the 21 columns gets a tenth, so the grid is
                ' wider than its client area.
                flxSys.Cols(c).Width = CInt(flxSys.ClientSize.Width / Math.Min(_columnCount + 1, 10))
                flxSys.Cols(c).TextAlign = TextAlignEnum.CenterCenter
                flxSys.Cols(c).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
            ' Row 0 and column 0 hold the node labels, so they are colored apart from the weights.
            rng = flxSys.GetCellRange(0, 0, 0, flxSys.Cols.Count - 1)
            rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            rng.StyleNew.ForeColor = Color.Blue
            rng = flxSys.GetCellRange(0, 0, flxSys.Rows.Count - 1, 0)
            rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            rng.StyleNew.ForeColor = Color.Blue
            flxSys = Nothing

        Catch ex As Exception
        End Try
        ' bild3 runs even when the formatting throws, because the Catch is empty.
        bild3()
    End Sub

    Public Sub Gridauf(ByVal numNodes As Integer)

        Dim ip, q As Integer

        glsys.Cols.Count = _columnCount + 1
        glsys.Rows.Count = _columnCount + 1
        glsys.BeginUpdate()
        glsys(0, 0) = ""
        ' Old cell content is cleared after resizing, and before the labels are written.
        glsys.Clear(ClearFlags.Content)
        For ip = 1 To _columnCount
            glsys(0, ip) = Geometry.UiDefaults.LabelTexts(ip)
            glsys(ip, 0) = Geometry.UiDefaults.LabelTexts(ip)
        Next

        For ip = 1 To _columnCount
            For q = 1 To _columnCount

                ' Cells on the diagonal stay blank. Every other cell (row, column) shows
                ' Slots(row, column), the weight stored for that node pair.
                If q = ip Then
                    glsys(ip, q) = ""
                Else
                    glsys(ip, q) = Format(Geometry.UiDefaults.Slots(ip, q), "")
                End If
            Next q
        Next ip
        ' Formatting runs between BeginUpdate and EndUpdate, so the grid repaints once.
        FormatGridsAndDrawNetwork(Nothing, Nothing)
        glsys.EndUpdate()
    End Sub

    Private Sub OnEditorClick(ByVal a As Object, ByVal b As System.EventArgs) Handles EditorToolStripMenuItem.Click
        Dim koordx As Integer

        ' This runs before the dialog, so LinkValues carry the current Slots weights into the
        ' editor.
        DatenUebergabe()
        Geometry.UiDefaults.EmptyText = ""
        GetEditor(My.Forms).ShowDialog(Me)
        AddFlow1.Items.Clear()
        glsys.BeginUpdate()
        glsys.Clear(ClearFlags.Content)
        glsys.EndUpdate()
        DatenUebernahme()
        NPbox.Text = Format(_columnCount, "")
        Gridauf(_columnCount)
        _isDirty = False

        ' Per-node buffers 1 to 30 are reset because the node set may have changed in the editor.
        For koordx = 1 To 30
            _flagBuffer(koordx) = 0
            _branchCounts(koordx) = 0
        Next

        _finalIndex = 0
        Array.Clear(_columnWidths, 0, _columnWidths.Length)
        Array.Clear(_cachedSizes, 0, _columnWidths.Length)
        Array.Clear(_branchCounts, 0, _branchCounts.Length)
        _isDirty = False
        bild3()
        Button1.Text = "" & Localization.SharedState.ButtonSuffix
        FormatGridsAndDrawNetwork(Nothing, Nothing)

    End Sub

    Public Sub DatenUebergabe()
        Dim S As Integer

        For S = 1 To Geometry.UiDefaults.LinkCount
            Geometry.UiDefaults.LinkValues(S, 1) = Geometry.UiDefaults.Slots(Geometry.UiDefaults.LinkTable(S, 1), Geometry.UiDefaults.LinkTable(S, 2))
        Next S

    End Sub

    Public Sub DatenUebernahme()

        Dim cnt As Integer
        Dim i, j As Integer

        ' With fewer than 2 nodes the user is warned, and the count is forced to 1.
        If Geometry.UiDefaults.MaxIndex < 2 Then
            MsgBox("Edge weight=Kanten gewicht?", MsgBoxStyle.Critical, Me.Text)
            Geometry.UiDefaults.MaxIndex = 1
        End If
        _columnCount = Geometry.UiDefaults.MaxIndex

        ' Slots is zeroed first, so pairs without a link show 0. If two links share a pair, the
        ' later one wins.
        For i = 1 To 30
            For j = 1 To 30
                Geometry.UiDefaults.Slots(i, j) = 0.0!
            Next j
        Next i

        For cnt = 1 To Geometry.UiDefaults.LinkCount
            i = Geometry.UiDefaults.LinkTable(cnt, 1)
            j = Geometry.UiDefaults.LinkTable(cnt, 2)
            Geometry.UiDefaults.Slots(i, j) = Geometry.UiDefaults.LinkValues(cnt, 1)
        Next cnt

        NPbox.Text = Format(_columnCount, "")
        If _columnCount <= 0 Then
            Exit Sub
        End If

        glsys.BeginUpdate()
        Gridauf(_columnCount)
        glsys.EndUpdate()
    End Sub


End Class
End Namespace
