' Draws a flow diagram from the item arrays in UiDefaults and keeps it in step with grid edits and
' layout changes. bild3 scales the Sizes coordinates into the AddFlow control, adds one node per
' item tagged with its index, then links each parent to the children listed in Ranks, labelled
' from Slots. ResizeGridColumns and the splitter handler lay out both grids and redraw.
' OnValidateEdit writes edited labels, factors and slot values back into UiDefaults and redraws.
' _captionSpacing sets node size and text size throughout.
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow
Imports Geometry
Imports Localization
Imports Helpers

Namespace PMT
Partial Public Class Talteno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Serves as both width and height of every node and, divided by four, as the font size of node
    ''' and link text.
    ''' </summary>
    Dim _captionSpacing As Single

    ''' <summary>
    ''' Rebuilds the whole diagram on each call, so every caller invokes it after any change to
    ''' UiDefaults; items use indexes 1 to MaxIndex.
    ''' </summary>
    Public Sub bild3()
        Dim n, m, i, k As Integer
        Dim ib, io, he, jo, hf, jf As Single
        Dim Nodefv, Nodeho As Lassalle.Flow.Node
        Dim page_hight, page_width, r As Single
        n = UiDefaults.MaxIndex
        r = 10
        ' The sentinels are chosen so that any coordinate between -1 and 99999 replaces them on
        ' the first item.
        he = -1
        io = 99999
        jf = -1
        hf = 99999
        i = 1
        Do Until i > n
            If UiDefaults.Sizes(i, 1) < io Then
                io = UiDefaults.Sizes(i, 1)
            End If
            If UiDefaults.Sizes(i, 1) > he Then
                he = UiDefaults.Sizes(i, 1)
            End If
            If UiDefaults.Sizes(i, 2) < hf Then
                hf = UiDefaults.Sizes(i, 2)
            End If
            If UiDefaults.Sizes(i, 2) > jf Then
                jf = UiDefaults.Sizes(i, 2)
            End If
            i = i + 1
        Loop

        If (he - io) > 0 Then
            Me.AddFlow1.Refresh()
            ' Fits the column-1 span into the control width less an 80-unit margin; with values 10
            ' to 110 and width 880 the scale is (880-80)/100 = 8, so an item at 60 is drawn at
            ' (60-10)*8+20 = 420.
            page_hight = (Me.AddFlow1.Width - 8 * r) / (he - io)
        Else
            ' A zero span, including a single item, would divide by zero, so the scale falls back
            ' to 1; with no items the span is negative and also takes this branch.
            page_hight = 1
        End If

        If (jf - hf) > 0 Then
            Me.AddFlow1.Refresh()
            page_width = (Me.AddFlow1.Height - 8 * r) / (jf - hf)
        Else
            page_width = 1
        End If

        ' Without fitting, nodes sit at their raw offsets from the minimum plus the 20-unit
        ' margin.
        If Not UiDefaults.FitToView Then
            page_hight = 1
            page_width = 1
        End If

        Me.AddFlow1.Clear()
        Me.AddFlow1.ScrollbarsDisplayMode = ScrollbarsDisplayMode.AddFlowSize
        ' Any failure leaves whatever nodes and links were already added and shows the error.
        Me.ErrorProvider1.SetError(Me.AddFlow1, "")
        Try
            i = 1
            Do Until i > n
                With Me.AddFlow1
                    ib = (CType((UiDefaults.Sizes(i, 1) - io), Single)) * page_hight + 2 * r
                    jo = (CType((UiDefaults.Sizes(i, 2) - hf), Single)) * page_width + 2 * r
                    Nodefv = New Lassalle.Flow.Node(ib, jo, _captionSpacing, _captionSpacing, UiDefaults.LabelTexts(i), Me.AddFlow1)
                    Nodefv.Font = New Font(.Font.Name, _captionSpacing / 4, .Font.Style, .Font.Unit)
                End With
                Nodefv.XSizeable = False
                Nodefv.YSizeable = False
                Nodefv.Selectable = True
                ' The item index is stored as text so each node can be mapped back to its row in
                ' the arrays.
                Nodefv.Properties("").Value = Format(i, "0")

                Me.AddFlow1.AddNode(Nodefv)
                i = i + 1
            Loop
            ' Nodes are listed in the order they were added, so item index j sits at list position
            ' j-1.
            Dim oOD = CType(Me.AddFlow1.Items, IEnumerable).OfType(Of Lassalle.Flow.Node).ToList

            For Each Nodefv In oOD
                i = CInt(Nodefv.Properties("").Value)
                If UiDefaults.ChildCounts(i) > 0 Then
                    For k = 1 To UiDefaults.ChildCounts(i)
                        For Each Nodeho In oOD
                            ' A matching node only sets m to the child index minus one; if none
                            ' matches, m keeps its value from an earlier pass.
                            If Nodeho.Properties("").Value = UiDefaults.Ranks(i, k) Then
                                m = UiDefaults.Ranks(i, k) - 1
                                Exit For
                            End If
                        Next
                        Nodeho = oOD.Item(m)
                        Dim LinkFT33 As Link
                        ' Links run from parent to child, and their text is the Slots value for
                        ' that pair.
                        LinkFT33 = New Link(Nodefv, Nodeho, "", Me.AddFlow1)
                        Me.AddFlow1.AddLink(LinkFT33)
                        With LinkFT33
                            .Text = Format(UiDefaults.Slots(i, UiDefaults.Ranks(i, k)), "")
                            .Font = New Font(.Font.Name, _captionSpacing / 4, .Font.Style, .Font.Unit)
                            .Stretchable = True
                            .BackMode = BackMode.Opaque
                        End With
                    Next k

                End If
            Next
        Catch ex As Exception
            Me.ErrorProvider1.SetError(Me.AddFlow1, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Column 0 is 80 wide and the rest share the remaining width: client width 480 with 5 columns
    ''' gives (480-80)/4 = 100 each. The 40 floor applies to the shared total, not to each column.
    ''' </summary>
    Private Sub ResizeGridColumns(sender As Object, e As EventArgs)
        Dim i As Integer
        Dim fg, fgV As C1FlexGrid
        Dim R As C1.Win.C1FlexGrid.CellRange

        fg = Me.DailyGridBV1_BV
        fg.Cols(0).Width = 80
        fg.Cols(0).TextAlign = TextAlignEnum.CenterCenter
        fg.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        For i = 1 To fg.Cols.Count - 1
            fg.Cols(i).Width = CInt(Math.Max(40, fg.ClientSize.Width - 80) / (fg.Cols.Count - 1))
            fg.Cols(i).TextAlign = TextAlignEnum.CenterCenter
        Next
        fg = Nothing

        fgV = Me.DailyGridBV1
        fgV.Cols(0).Width = 80
        fgV.Cols(0).TextAlign = TextAlignEnum.CenterCenter
        fgV.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        For i = 1 To fgV.Cols.Count - 1
            fgV.Cols(i).Width = CInt(Math.Max(40, fgV.ClientSize.Width - 80) / (fgV.Cols.Count - 1))
            fgV.Cols(i).TextAlign = TextAlignEnum.CenterCenter
        Next
        fgV = Nothing

        R = Me.DailyGridBV1.GetCellRange(0, 0, 0, 0)
        R.StyleNew.BackColor = FlexGridHelpers.AccentColor
        R.StyleNew.ForeColor = Color.Blue
        ' The diagram size follows the form, so it is redrawn after the grids.
        bild3()
    End Sub

    Private Sub OnSplitterMoved(ByVal a As Object, ByVal b As C1.Win.C1Sizer.C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
        ' ResizeGridColumns already calls bild3, so the diagram is drawn twice here.
        ResizeGridColumns(Nothing, Nothing)
        bild3()
    End Sub

    Private Sub OnValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles glsys.ValidateEdit
        Dim row, col, m As Integer
        Dim valor As Single
        ' Edits outside the item rows or beyond the factor column are blanked. Column 0 edits a
        ' label and mirrors it into the headers of both grids; column _itemCount+1 is the factor;
        ' other columns hold the row-to-column slot matrix.
        If e.Col <= _itemCount + 2 And e.Row <= _itemCount Then
            row = e.Row
            col = e.Col
            If e.Col = 0 Then
                UiDefaults.LabelTexts(row) = CStr(sender.Editor.Text)
                Call bild3()
                Me.DailyGridBV1_BV.SetData(0, row, UiDefaults.LabelTexts(row))
                Me.DailyGridBV1.SetData(0, row, UiDefaults.LabelTexts(row))
                Me.DailyGridBV1.SetData(row, 0, UiDefaults.LabelTexts(row))
            Else
                Me.ErrorProvider1.SetError(Me.DailyGridBV1_BV, "")
                Try
                    valor = CType(Me.DailyGridBV1_BV.Editor.Text, Single)
                    ' Negative values are ignored with no error and no cancel.
                    If valor >= 0 Then
                        If e.Col = _itemCount + 1 Then
                            UiDefaults.Factors(e.Row) = valor
                            Call bild3()
                        Else
                            ' A first positive value in an empty slot is refused when the column
                            ' already lists the row as a child, which prevents a two-way link.
                            ' Otherwise the column is appended to the row's child list:
                            ' ChildCounts(2)=1 with Ranks(2,1)=4, then setting Slots(2,5) to 3
                            ' gives ChildCounts(2)=2 and Ranks(2,2)=5.
                            If UiDefaults.Slots(row, col) = 0 AndAlso valor > 0 Then
                                For m = 1 To UiDefaults.ChildCounts(col)
                                    If UiDefaults.Ranks(col, m) = row Then
                                        Me.DailyGridBV1_BV.Editor.Text = "0"
                                        Exit Sub
                                    End If
                                Next
                                UiDefaults.ChildCounts(row) = UiDefaults.ChildCounts(row) + 1
                                UiDefaults.Ranks(row, UiDefaults.ChildCounts(row)) = col
                            End If
                            ' Setting a slot back to zero leaves it in Ranks, so its link stays
                            ' and shows 0.
                            UiDefaults.Slots(row, col) = valor
                            Call bild3()
                        End If
                    End If
                Catch ex As Exception
                    ' A value that cannot convert to Single shows the message, clears the editor
                    ' and cancels the edit.
                    Me.ErrorProvider1.SetError(Me.DailyGridBV1_BV, SharedState.OkOnly2)
                    Me.DailyGridBV1_BV.Editor.Text = ""
                    e.Cancel = True
                End Try
            End If
        Else
            Me.DailyGridBV1_BV.Editor.Text = ""
        End If
    End Sub

    Private Sub OnEmptyEvent(sender As Object, e As EventArgs)
    End Sub

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub
End Class
End Namespace
