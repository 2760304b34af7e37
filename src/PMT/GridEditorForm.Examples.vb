' Loads one of several built-in example data sets into the form's shared arrays and shows them in
' the Glsys grid, with menu handlers as the entry points. LoadExample fills SeriesWeights and
' CellValues, reads the row count back from NPbox, and derives InverseWeights. It then calls
' AddSeries, FormatGrid and ResizeGridColumns in that order. FormatGrid reads NPbox and
' SelectedIndex again, so both must be set before it runs.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class GridEditorForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each mode sets NPbox first, because SeriesCount is later parsed from NPbox.Text rather than
    ''' stored per mode. A mode outside those handled leaves the arrays and NPbox as they were, but
    ''' the remaining steps still run.
    ''' </summary>
    Private Sub LoadExample(ByVal mode As Integer)
        Dim row, lastRow As Integer

        ' Only entries 1 to 4 are written here. Mode 1 has no clearing loop, so higher entries
        ' keep whatever an earlier example left.
        If mode = 1 Then
            NPbox.Text = GetResourceObject(5348)
            SeriesWeights(1) = 1.0F
            SeriesWeights(2) = 1.0F
            SeriesWeights(3) = 1.0F
            SeriesWeights(4) = 1.0F
            CellValues(1) = 1
            CellValues(2) = 1
            CellValues(3) = 1
            CellValues(4) = 1
        End If

        If mode = 2 Then
            NPbox.Text = GetResourceObject(31788)
            ' Entries 1 to 20 are zeroed so that no values from a previous example remain past the
            ' rows this mode sets.
            For row = 1 To 20
                SeriesWeights(row) = 0.0F
                CellValues(row) = 0
            Next row
            SeriesWeights(1) = 0.04F
            SeriesWeights(2) = 0.029411765F
            SeriesWeights(3) = 0.029850746F
            SeriesWeights(4) = 0.028169014F
            SeriesWeights(5) = 0.045454547F
            SeriesWeights(6) = 0.027777778F
            SeriesWeights(7) = 0.045454547F
            SeriesWeights(8) = 0.029411765F
            SeriesWeights(9) = 0.03846154F
            SeriesWeights(10) = 0.033333335F
            SeriesWeights(11) = 0.03773585F
            SeriesWeights(12) = 0.030303031F
            SeriesWeights(13) = 0.033898305F
            SeriesWeights(14) = 0.028571429F
            CellValues(1) = 99
            CellValues(2) = 9
            CellValues(3) = 26
            CellValues(4) = 2
            CellValues(5) = 3
            CellValues(6) = 17
            CellValues(7) = 8
            CellValues(8) = 33
            CellValues(9) = 2
            CellValues(10) = 9
            CellValues(11) = 21
            CellValues(12) = 10
            CellValues(13) = 22
            CellValues(14) = 17
        End If

        If mode = 3 Then
            NPbox.Text = GetResourceObject(2200)
            For row = 1 To 20
                SeriesWeights(row) = 0.0F
                CellValues(row) = 0
            Next row
            SeriesWeights(1) = 0.1F
            SeriesWeights(2) = 0.11111111F
            SeriesWeights(3) = 0.11111111F
            SeriesWeights(4) = 0.09090909F
            SeriesWeights(5) = 0.09090909F
            SeriesWeights(6) = 0.1F
            SeriesWeights(7) = 0.09090909F
            SeriesWeights(8) = 0.11111111F
            SeriesWeights(9) = 0.1F
            SeriesWeights(10) = 0.1F
            CellValues(1) = 99
            CellValues(2) = 5
            CellValues(3) = 5
            CellValues(4) = 5
            CellValues(5) = 5
            CellValues(6) = 5
            CellValues(7) = 5
            CellValues(8) = 5
            CellValues(9) = 5
            CellValues(10) = 5
        End If

        If mode = 4 Then
            NPbox.Text = GetResourceObject(21934)
            For row = 1 To 20
                SeriesWeights(row) = 0.0F
                CellValues(row) = 0
            Next row
            SeriesWeights(1) = 0.1F
            SeriesWeights(2) = 0.11F
            SeriesWeights(3) = 0.1F
            SeriesWeights(4) = 0.09F
            SeriesWeights(5) = 0.1F
            CellValues(1) = 5
            CellValues(2) = 5
            CellValues(3) = 4
            CellValues(4) = 5
            CellValues(5) = 8
        End If

        ' CInt throws if NPbox holds text that is not a number.
        SeriesCount = CInt(NPbox.Text)
        lastRow = SeriesCount
        ' Each weight is turned into its reciprocal. For example, 0.04 gives 25. Only rows 1 to
        ' SeriesCount are converted.
        For row = 1 To lastRow
            InverseWeights(row) = 1 / SeriesWeights(row)
        Next row

        AddSeries()
        FormatGrid()
        ToolStripStatusLabel1.Text = Nothing
        ToolStripStatusLabel1.BackColor = Color.AliceBlue
        ResizeGridColumns(Nothing, Nothing)
    End Sub

    Private Sub AddSeries()
        ' Adds one extra row for the header row 0. This must run before FormatGrid, whose Clear
        ' call erases contents and styles but does not set the row count.
        Glsys.Rows.Count = SeriesCount + 1
        FlexChart1.Series.Clear()
    End Sub

    Private Sub FormatGrid()
        Dim row As Integer
        Dim range As CellRange

        ' ColumnCount and SeriesCount are both refreshed from NPbox, so the text box is the single
        ' source for the row count.
        ColumnCount = CInt(NPbox.Text)
        SeriesCount = ColumnCount
        Glsys.Clear(ClearFlags.All)

        Glsys(0, 0) = GetResourceObject(31796)
        Glsys(0, 1) = ResourceKeys.CellText.Column1Header
        ' When SelectedIndex is not -1, column 2 shows inverse weights under their own header.
        ' Otherwise it shows the raw weights. The header choice and the values choice below use
        ' the same test and must stay in step.
        If SelectedIndex <> -1 Then
            Glsys(0, 2) = ResourceKeys.CellText.InverseWeightHeader
        Else
            Glsys(0, 2) = ResourceKeys.CellText.WeightHeader
        End If

        For row = 1 To ColumnCount
            Glsys(row, 0) = Format(row, GetResourceObject(2254))
        Next row

        Glsys(0, 3) = ResourceKeys.CellText.Column3Header
        Glsys(0, 4) = ResourceKeys.CellText.Column4Header
        Glsys(0, 5) = ResourceKeys.CellText.Column5Header

        For row = 1 To ColumnCount
            ' Row 1 of column 1 gets a fixed resource text instead of CellValues(1).
            If row = 1 Then
                Glsys(row, 1) = GetResourceObject(70860)
            Else
                Glsys(row, 1) = Format(CellValues(row), GetResourceObject(2254))
            End If
        Next row

        For row = 1 To ColumnCount
            If SelectedIndex <> -1 Then
                Glsys(row, 2) = Format(InverseWeights(row), GetResourceObject(31814))
            Else
                Glsys(row, 2) = Format(SeriesWeights(row), GetResourceObject(31814))
            End If
        Next row

        ' The Info background covers column 1 from row 2 and column 2 from row 1, so the fixed
        ' cell in row 1 is not highlighted.
        range = Glsys.GetCellRange(2, 1, ColumnCount, 1)
        range.StyleNew.BackColor = SystemColors.Info
        range = Glsys.GetCellRange(1, 2, ColumnCount, 2)
        range.StyleNew.BackColor = SystemColors.Info
    End Sub

    Private Sub OnExample1Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Beispiel1ToolStripMenuItem.Click
        LoadExample(1)
    End Sub

    Private Sub OnExample2Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Beispiel2ToolStripMenuItem.Click
        LoadExample(2)
    End Sub

    Private Sub OnExample3Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Beispiel3ToolStripMenuItem.Click
        LoadExample(3)
    End Sub

    ''' <summary>
    ''' Runs on form resize and is also called directly with Nothing arguments after an example
    ''' loads.
    ''' </summary>
    Private Sub ResizeGridColumns(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Dim col As Integer
        Dim g As C1.Win.C1FlexGrid.C1FlexGrid
        Dim f As C1.Win.C1FlexGrid.C1FlexGrid

        g = List1
        g.Cols(0).Width = 600
        ' List1 column 1 takes all client width left after the fixed 600 of column 0.
        g.Cols(1).Width = g.ClientSize.Width - 600
        g.Cols(0).TextAlign = TextAlignEnum.LeftCenter
        g.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        g.EndUpdate()
        g = Nothing

        f = Glsys
        With f
            .Cols(0).Width = 150
            For col = 1 To .Cols.Count - 1
                ' The remaining width is shared evenly. For example, a client width of 750 with 6
                ' columns gives (750 − 150) / 5 = 120 per data column, with CInt rounding any
                ' fraction.
                .Cols(col).Width = CInt((.ClientSize.Width - .Cols(0).Width) / (.Cols.Count - 1))
                .Cols(col).TextAlign = TextAlignEnum.CenterCenter
                .Cols(col).TextAlignFixed = TextAlignEnum.CenterCenter
            Next col
            .EndUpdate()
        End With
        f = Nothing

        TableLayoutPanel1.Dock = DockStyle.Top
    End Sub
End Class
End Namespace
