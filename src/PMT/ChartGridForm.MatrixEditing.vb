' Lets the user edit two matrices of non-negative values in grids and inspect how one cell of a
' result matrix relates to them. Edits in FormatGrid2 are written into LeftMatrix, edits in
' PreviewGrid are written into _matrixValues, and each accepted value triggers BuildChart.
' ShowResultBreakdown reads the selected ResultGrid cell, highlights the matching LeftMatrix row
' and _matrixValues column, and lists each pair of terms followed by the result in ItemGrid.
' Clicking either edit grid clears those highlights, and the context menu actions work on
' whichever grid opened the menu.
Imports C1.Win.C1FlexGrid

Namespace PMT
 Partial Public Class ChartGridForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Indexed (series, column), using PreviewGrid row and column numbers directly as indices.
    ''' </summary>
    Private _matrixValues(20, 20) As Single
    ''' <summary>
    ''' Indexed (row, column), matching ResultGrid cell positions.
    ''' </summary>
    Private ResultMatrix(10, 20) As Single
    ''' <summary>
    ''' Indexed (row, series), using FormatGrid2 row and column numbers directly as indices.
    ''' </summary>
    Private LeftMatrix(10, 20) As Single
    ''' <summary>
    ''' These counts decide which grid cells accept edits and which ResultGrid selections get a
    ''' breakdown.
    ''' </summary>
    Private RowCount As Integer
    Private ColumnCount As Integer
    Private SeriesCount As Integer

    Private Sub ShowResultBreakdown(ByVal sender As Object, ByVal e As EventArgs)
        Dim rowIndex As Long
        Dim colIndex As Long
        Dim i As Long
        Dim line As String
        Dim MyRange As CellRange

        rowIndex = ResultGrid.Row
        colIndex = ResultGrid.Col
        ' Header row or column 0, and cells outside the active counts, produce no breakdown.
        If rowIndex < 1 Or colIndex < 1 Then
            Exit Sub
        End If
        If rowIndex > RowCount Or colIndex > ColumnCount Then
            Exit Sub
        End If

        ' Keeps only the first row, which removes the previous breakdown before new lines are
        ' added.
        ItemGrid.Rows.Count = 1
        ItemGrid.Cols(0).Width = ItemGrid.ClientSize.Width
        PreviewGrid.BeginUpdate()
        FormatGrid2.BeginUpdate()
        ' Clearing styles and reapplying FormatGrids removes the highlights left by an earlier
        ' selection. BeginUpdate and EndUpdate hold repainting until all styles are set.
        PreviewGrid.Clear(ClearFlags.Style)
        FormatGrid2.Clear(ClearFlags.Style)
        FormatGrids(Nothing, Nothing)

        ' Highlights column colIndex of _matrixValues and row rowIndex of LeftMatrix, which are
        ' the two sequences paired term by term below.
        MyRange = PreviewGrid.GetCellRange(1, colIndex, SeriesCount, colIndex)
        MyRange.StyleNew.BackColor = Color.LightYellow
        MyRange = FormatGrid2.GetCellRange(rowIndex, 1, rowIndex, SeriesCount)
        MyRange.StyleNew.BackColor = Color.LightYellow

        With FormatGrid2
            MyRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            MyRange.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            MyRange.StyleNew.ForeColor = Color.Blue
        End With
        With PreviewGrid
            MyRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            MyRange.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            MyRange.StyleNew.ForeColor = Color.Blue
        End With

        PreviewGrid.EndUpdate()
        FormatGrid2.EndUpdate()

        line = GetResourceObject(118298) & ResultGrid.Row & GetResourceObject(5734) & ResultGrid.Col & GetResourceObject(35082)
        ItemGrid.AddItem(line)

        ' Writes one line per series i, showing LeftMatrix(rowIndex, i) and _matrixValues(i,
        ' colIndex). For example, with SeriesCount 3 the lines for i = 1 and 2 end with resource
        ' 118328, and the line for i = 3 leaves it out.
        For i = 1 To SeriesCount
            If i <> SeriesCount Then
                line = GetResourceObject(50802) & rowIndex & GetResourceObject(5734) & i & GetResourceObject(118306) & i & _
                    GetResourceObject(5734) & colIndex & GetResourceObject(5690) & LeftMatrix(rowIndex, i) & _
                    GetResourceObject(118318) & _matrixValues(i, colIndex) & GetResourceObject(118328)
            Else
                line = GetResourceObject(50802) & rowIndex & GetResourceObject(5734) & i & GetResourceObject(118306) & i & _
                    GetResourceObject(5734) & colIndex & GetResourceObject(5690) & LeftMatrix(rowIndex, i) & _
                    GetResourceObject(118318) & _matrixValues(i, colIndex)
            End If
            ItemGrid.AddItem(line)
        Next i

        ' The stored ResultMatrix value closes the list. It is only read here, not recomputed.
        line = GetResourceObject(44742) & ResultMatrix(rowIndex, colIndex)
        ItemGrid.AddItem(line)
    End Sub

    Private Sub OnGridSortColumn(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs)
    End Sub

    ''' <summary>
    ''' Clicking either edit grid resets its styling, which drops the breakdown highlights.
    ''' </summary>
    Private Sub ResetGridLayout(ByVal sender As Object, ByVal e As EventArgs) Handles PreviewGrid.Click
        PreviewGrid.BeginUpdate()
        FormatGrid2.BeginUpdate()
        PreviewGrid.Clear(ClearFlags.Style)
        FormatGrid2.Clear(ClearFlags.Style)
        FormatGrids(Nothing, Nothing)
        PreviewGrid.EndUpdate()
        FormatGrid2.EndUpdate()
    End Sub

    Private Sub OnFormatGrid2Click(ByVal sender As Object, ByVal e As EventArgs) Handles FormatGrid2.Click
        PreviewGrid.BeginUpdate()
        FormatGrid2.BeginUpdate()
        PreviewGrid.Clear(ClearFlags.Style)
        FormatGrid2.Clear(ClearFlags.Style)
        FormatGrids(Nothing, Nothing)
        PreviewGrid.EndUpdate()
        FormatGrid2.EndUpdate()
    End Sub

    Private Sub OnGridRowColChanged(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
    End Sub

    Private Sub ValidateValueCellEdit(sender As Object, e As ValidateEditEventArgs) Handles FormatGrid2.ValidateEdit
        Dim Z As Single

        ' For cells beyond the active rows or series, the editor is blanked and the edit is not
        ' cancelled, so no matrix value changes.
        If e.Row <= RowCount And e.Col <= SeriesCount Then
            ToolTip1.SetToolTip(FormatGrid2, "")
        Else
            FormatGrid2.Editor.Text = ""
            Exit Sub
        End If

        Try
            ' CSng parses with the current culture. Non-numeric text throws into the Catch, which
            ' shows the shared message as a tooltip and cancels the edit. Negative numbers also
            ' cancel the edit but show no tooltip. For example, typing 1.5 in row 2, column 3
            ' stores LeftMatrix(2, 3) = 1.5 and rebuilds the chart.
            Z = CSng(FormatGrid2.Editor.Text)
            If Z >= 0 Then
                LeftMatrix(e.Row, e.Col) = Z
                BuildChart(Nothing, Nothing)
            Else
                e.Cancel = True
            End If
        Catch
            ToolTip1.SetToolTip(FormatGrid2, Localization.SharedState.OkOnly2)
            FormatGrid2.Editor.Text = ""
            e.Cancel = True
        End Try

    End Sub

    Private Sub ValidateMatrixCellEdit(sender As Object, e As ValidateEditEventArgs) Handles PreviewGrid.ValidateEdit
        Dim Z As Single

        ' Follows the same rules as the FormatGrid2 handler, but rows are bounded by SeriesCount,
        ' columns by ColumnCount, and values go into _matrixValues.
        If e.Row <= SeriesCount And e.Col <= ColumnCount Then
            ToolTip1.SetToolTip(PreviewGrid, "")
        Else
            PreviewGrid.Editor.Text = ""
            Exit Sub
        End If

        Try
            Z = CSng(PreviewGrid.Editor.Text)
            If Z >= 0 Then
                _matrixValues(e.Row, e.Col) = Z
                BuildChart(Nothing, Nothing)
            Else
                e.Cancel = True
            End If
        Catch
            ToolTip1.SetToolTip(PreviewGrid, Localization.SharedState.OkOnly2)
            PreviewGrid.Editor.Text = ""
            e.Cancel = True
        End Try

    End Sub

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        JoinDesignerNames()

        ' Add any initialization after the InitializeComponent() call.
        Try
            Dim mnuHelp As New ToolStripMenuItem
            Dim I As Integer

            With mnuHelp
                .Text = "&Help"
                ' Keeps the inherited font face and style but makes it two points larger.
                .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler mnuHelp.Click, AddressOf OnHelpClick
            End With

            ' Inserting at Count - 1 places Help just before the last existing item. Any exception
            ' here is swallowed, so the form still opens without the menu.
            I = MenuStrip1.Items.Count()
            MenuStrip1.Items.Insert(I - 1, mnuHelp)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnExcelSaveClick(ByVal sender As Object, ByVal e As EventArgs) Handles ExcelExportMenuItem.Click
        ' SourceControl is the grid the context menu was opened on, so this action applies to that
        ' grid.
        ClearFlexGridFormat(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), GetResourceObject(2540))
    End Sub

    Private Sub OnPrintClick(ByVal sender As Object, ByVal e As EventArgs) Handles PrintMenuItem.Click
        SetFlexGridFormat(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), GetResourceObject(2540))
    End Sub

 End Class
End Namespace
