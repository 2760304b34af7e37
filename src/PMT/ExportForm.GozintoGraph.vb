' Draws the diagram control Gozinto as a two-row graph and keeps it in step with the form's input
' boxes and grids. The validators on ProdBox, ProdBox2 and PerBox clamp their input and write the
' accepted values into the shared fields _bounds and _lastHeight before rebuilding data.
' GozintoInit reads _bounds and the quantity table _floatTable11 to place the nodes and their
' labelled links. Edits in Konstanten2 and splitter moves call it again, and afChartClipboard
' copies the finished graph to the clipboard as a metafile.
Imports System.Drawing.Imaging
Imports Lassalle.Flow

Namespace PMT
Partial Public Class ExportForm
    Inherits Form

    ''' <summary>
    ''' Finds the grid the context menu was opened on by its control name and passes it to
    ''' SetHelperSize with its row and column counts. For any other name both counts stay 0, and any
    ''' exception from the cast or the helper is caught and ignored.
    ''' </summary>
    Private Sub OnCopyClick(ByVal sender As Object, ByVal e As EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer

        Select Case ContextMenuStrip1.SourceControl.Name
            Case "List1"
                rowCount = List1.Rows.Count
                colCount = List1.Cols.Count
            Case "List20"
                rowCount = List20.Rows.Count
                colCount = List20.Cols.Count
            Case "List21"
                rowCount = List21.Rows.Count
                colCount = List21.Cols.Count
            Case "Daten0"
                rowCount = Daten0.Rows.Count
                colCount = Daten0.Cols.Count
            Case "Daten1"
                rowCount = Daten1.Rows.Count
                colCount = Daten1.Cols.Count
            Case "Konstanten0"
                rowCount = Konstanten0.Rows.Count
                colCount = Konstanten0.Cols.Count
            Case "Konstanten1"
                rowCount = Konstanten1.Rows.Count
                colCount = Konstanten1.Cols.Count
            Case "Konstanten2"
                rowCount = Konstanten2.Rows.Count
                colCount = Konstanten2.Cols.Count
        End Select

        Try
            SetHelperSize(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only a value from 1 to 3 sets the number of top-row nodes. _columnSum then becomes the sum
    ''' of both rows, so 2 here with _bounds(2)=3 gives 5. Out-of-range input is replaced in the box
    ''' and does not rebuild.
    ''' </summary>
    Private Sub OnProdBoxValidated(ByVal sender As Object, ByVal e As EventArgs) Handles ProdBox.Validated
        If Val(ProdBox.Text) < 1 Then
            SetHelperIndexed(ProdBox, 1, "Wert zu klein")
            ProdBox.Text = CStr(2)
        ElseIf Val(ProdBox.Text) > 3 Then
            ShowErrorAndSetText(ProdBox, 3, "Wert zu groß")
            ProdBox.Text = CStr(3)
        Else
            _bounds(1) = CInt(Val(ProdBox.Text))
            _columnSum = _bounds(1) + _bounds(2)
            DatenAufbau()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors OnProdBoxValidated for the lower row, _bounds(2), with the same 1 to 3 range and the
    ''' same rebuild.
    ''' </summary>
    Private Sub OnProdBox2Validated(ByVal sender As Object, ByVal e As EventArgs) Handles ProdBox2.Validated
        If Val(ProdBox2.Text) < 1 Then
            SetHelperIndexed(ProdBox2, 1, "Wert zu klein")
            ProdBox2.Text = CStr(2)
        ElseIf Val(ProdBox2.Text) > 3 Then
            ShowErrorAndSetText(ProdBox2, 3, "Wert zu groß")
            ProdBox2.Text = CStr(3)
        Else
            _bounds(2) = CInt(Val(ProdBox2.Text))
            _columnSum = _bounds(1) + _bounds(2)
            DatenAufbau()
        End If
    End Sub

    ''' <summary>
    ''' Accepts 2 to 24 into _lastHeight. A value outside that range is replaced by the nearer limit
    ''' and does not call DatenAufbau.
    ''' </summary>
    Private Sub OnPerBoxValidated(ByVal sender As Object, ByVal e As EventArgs) Handles PerBox.Validated
        If Val(PerBox.Text) < 2 Then
            SetHelperIndexed(PerBox, 2, "Wert außerhalb des zulässigen Bereichs")
            PerBox.Text = CStr(2)
        ElseIf Val(PerBox.Text) > 24 Then
            ShowErrorAndSetText(PerBox, 24, "Wert außerhalb des zulässigen Bereichs")
            PerBox.Text = CStr(24)
        Else
            _lastHeight = CInt(Val(PerBox.Text))
            DatenAufbau()
        End If
    End Sub

    Public Sub GozintoInit()
        Dim col As Integer
        Dim row As Integer
        Dim nodeSize As Integer
        Dim rowHeight As Integer
        Dim x As Integer
        Dim y As Integer
        Dim newNode As Node
        Dim targetNode As Node
        Dim flowLink As Link
        Dim nodeList As List(Of Node)

        With Gozinto
            .CanDrawLink = False
            .CanDrawNode = False
            .Clear()
            .NodeModel.ShapeFamily = ShapeFamily.Shape
            .NodeModel.Selectable = True
            ' Sizes follow the control's current size. A width of 900 gives nodeSize 100, so nodes
            ' sit at x=100, 300, 500, one node width apart.
            nodeSize = CInt(.Width / 9)
            rowHeight = CInt(.Height / 5)
        End With

        For col = 1 To _bounds(1)
            x = nodeSize + (col - 1) * nodeSize * 2
            y = rowHeight
            newNode = New Node(x, y, nodeSize, nodeSize, col.ToString(), Gozinto)
            newNode.FillColor = CType(Helpers.FlexGridHelpers.Palette, Color())(col)
            Gozinto.AddNode(newNode)
        Next

        ' Taken before the lower row is added, so the list holds only the top-row nodes, and index
        ' row-1 is the node labelled row.
        nodeList = Gozinto.Items.OfType(Of Node)().ToList()

        For col = 1 To _bounds(2)
            x = nodeSize + (col - 1) * nodeSize * 2
            y = 3 * rowHeight
            ' Lower-row labels and palette colours continue the numbering. With _bounds(1)=2, the
            ' first lower node is "3".
            newNode = New Node(x, y, nodeSize, nodeSize, (_bounds(1) + col).ToString(), Gozinto)
            newNode.FillColor = CType(Helpers.FlexGridHelpers.Palette, Color())(_bounds(1) + col)
            Gozinto.AddNode(newNode)

            For row = 1 To _bounds(1)
                ' Table row _bounds(1)+col holds this lower node's quantity per top node. Only
                ' positive entries get a link, which is labelled with up to two decimals.
                If _floatTable11(_bounds(1) + col, row) > 0 Then
                    targetNode = nodeList(row - 1)
                    flowLink = New Link(newNode, targetNode, "", Gozinto)
                    Gozinto.AddLink(flowLink)
                    flowLink.Selectable = False
                    flowLink.Text = Format(_floatTable11(_bounds(1) + col, row), "0.##")
                End If
            Next
        Next
    End Sub

    Private Sub ValidateCellEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles Konstanten2.ValidateEdit
        Dim FE As Single

        ' Only the block of columns 1.._bounds(1) and rows 2.._bounds(2)+1 is checked. Grid row r
        ' maps to table row _bounds(1)+r-1, so row 2 with _bounds(1)=3 is table row 4.
        If e.Col > 0 And e.Col <= _bounds(1) And e.Row > 1 And e.Row <= _bounds(2) + 1 Then
            If Not Single.TryParse(Konstanten2.Editor.Text, FE) Then FE = Single.NaN
            ' Written as Not >= so that NaN from a failed parse is rejected along with negative
            ' values. A valid value redraws the graph at once.
            If Not FE >= 0 Then
                MsgBox("Ungültiger Wert", MsgBoxStyle.Critical, Me.Text)
                Konstanten2.Editor.Text = ""
                e.Cancel = True
            Else
                _floatTable11(_bounds(1) + e.Row - 1, e.Col) = FE
                GozintoInit()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Node size depends on the control's size, so resizing the pane rebuilds the graph.
    ''' </summary>
    Private Sub OnSplitterMoved(ByVal sender As Object, ByVal e As C1.Win.C1Sizer.C1SizerEventArgs) Handles C1Sizer3.SplitterMoved
        GozintoInit()
    End Sub

    Public Sub afChartSpeichern()
        afsaveImageAs()
    End Sub

    Public Sub afChartClipboard()
        Dim _metafile As Metafile
        Dim FE As Item

        ' Every item is selected only for the export. Afterwards all items are left not selectable
        ' until GozintoInit rebuilds the graph.
        For Each FE In Gozinto.Items
            FE.Selectable = True
            FE.Selected = True
        Next
        _metafile = Gozinto.ExportMetafile(True, True, False)
        PutMetafileOnClipboard(Me.Handle, _metafile)

        For Each FE In Gozinto.Items
            FE.Selected = False
            FE.Selectable = False
        Next

    End Sub

End Class
End Namespace
