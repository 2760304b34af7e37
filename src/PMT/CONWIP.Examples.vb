' Loads preset example scenarios into the CONWIP form and lays out its two grids. LoadExample
' resets the per-column ratio array, fills in one preset and sets the text boxes that hold the
' counts. It then derives _columnCount, _rowCount and the base arrays from those boxes and hands
' off, in order, to UpdateRowCount, FormatGridCells and ResizeGridColumns. The menu handlers only
' pass a scenario number to LoadExample.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class CONWIP
	Inherits System.Windows.Forms.Form
	'===================================
    'General Arrays
    '---------------
	
    Dim _lineStates() As Integer

    '===================================
    Private Sub LoadExample(ByVal ScenSelect As Integer)

        Dim Pcol As Integer

        ' Each scenario first zeroes all 20 ratio slots, so values left over from an earlier
        ' example never mix with the new preset; a number outside 1 to 4 matches no branch and
        ' keeps the current ratios and text.
        If ScenSelect = 1 Then
            npBox.Text = GetCachedBinder(31782)
            For Pcol = 1 To 20
                _columnRatios(Pcol) = 0
            Next Pcol
            _columnRatios(1) = 1 : _columnRatios(2) = 1 : _columnRatios(3) = 1
            _columnRatios(4) = 1 : _columnRatios(5) = 1 : _columnRatios(6) = 1
            CardTextBox.Text = CStr(5)
        End If

        If ScenSelect = 2 Then
            npBox.Text = GetCachedBinder(31788)
            For Pcol = 1 To 20
                _columnRatios(Pcol) = 0
            Next Pcol
            _columnRatios(1) = 0.04 : _columnRatios(2) = 0.029411765 : _columnRatios(3) = 0.029850746
            _columnRatios(4) = 0.028169014 : _columnRatios(5) = 0.045454547 : _columnRatios(6) = 0.027777778
            _columnRatios(7) = 0.045454547 : _columnRatios(8) = 0.029411765 : _columnRatios(9) = 0.03846154
            _columnRatios(10) = 0.033333335 : _columnRatios(11) = 0.03773585 : _columnRatios(12) = 0.030303031
            _columnRatios(13) = 0.033898305 : _columnRatios(14) = 0.028571429
            CardTextBox.Text = CStr(10)
        End If

        ' Scenario 3 also clears _lineStates and leaves CardTextBox untouched, so _rowCount keeps
        ' whatever value the box already holds.
        If ScenSelect = 3 Then
            npBox.Text = GetCachedBinder(2200)
            For Pcol = 1 To 20
                _columnRatios(Pcol) = 0
                _lineStates(Pcol) = 0
            Next Pcol
            _columnRatios(1) = 0.1 : _columnRatios(2) = 0.11111111 : _columnRatios(3) = 0.11111111
            _columnRatios(4) = 0.09090909 : _columnRatios(5) = 0.09090909 : _columnRatios(6) = 0.1
            _columnRatios(7) = 0.09090909 : _columnRatios(8) = 0.11111111 : _columnRatios(9) = 0.1
            _columnRatios(10) = 0.1
        End If

        If ScenSelect = 4 Then
            npBox.Text = GetCachedBinder(21934)
            For Pcol = 1 To 20
                _columnRatios(Pcol) = 0
            Next Pcol
            _columnRatios(1) = 0.1 : _columnRatios(2) = 0.11 : _columnRatios(3) = 0.1
            _columnRatios(4) = 0.09 : _columnRatios(5) = 0.1
            CardTextBox.Text = CStr(10)
        End If

        ' Both counts are read back from the text boxes rather than set directly, so those boxes
        ' must hold integer text at this point or CInt throws.
        _columnCount = CInt(npBox.Text)
        _rowCount = CInt(CardTextBox.Text)

        For Pcol = 1 To _columnCount
            ' Each base value is the reciprocal of its ratio, e.g. 0.04 gives 25 and 0.1 gives 10;
            ' the loop runs only up to _columnCount, so the column count should not exceed the
            ' number of non-zero ratios set above.
            _baseValues(Pcol) = 1 / _columnRatios(Pcol)
            _baseWeights(Pcol) = _baseValues(Pcol)
        Next Pcol

        ' The row count has to be set before formatting, because FormatGridCells writes to rows 1
        ' through _columnCount.
        UpdateRowCount()
        FormatGridCells()
        StatusLabel.Text = Nothing
        StatusLabel.BackColor = Color.AliceBlue
        ResizeGridColumns(Nothing, Nothing)

    End Sub
    '===================================
    Private Sub UpdateRowCount()

        ' One extra row is kept for the header row 0.
        glsys.Rows.Count = _columnCount + 1

    End Sub
    '===================================
    Private Sub FormatGridCells()

        Dim intRow As Integer
        Dim rng As C1.Win.C1FlexGrid.CellRange

        ' _columnCount is read again from npBox, so this also works when called without
        ' LoadExample.
        _columnCount = CInt(npBox.Text)

        glsys.Clear(ClearFlags.All)
        glsys.SetData(0, 0, GetCachedBinder(31796))

        ' With _currentIndex at -1 the value column shows the ratios under the rate header,
        ' otherwise it shows the base values under the time header.
        If _currentIndex = -1 Then
            glsys.SetData(0, 1, ResourceKeys.CellText.RateHeader)
        Else
            glsys.SetData(0, 1, ResourceKeys.CellText.TimeHeader)
        End If

        For intRow = 1 To _columnCount
            glsys.SetData(intRow, 0, Format(intRow, GetCachedBinder(2254)))
        Next intRow

        glsys.SetData(0, 2, ResourceKeys.CellText.Column2Header)
        glsys.SetData(0, 3, ResourceKeys.CellText.Column3Header)
        glsys.SetData(0, 4, ResourceKeys.CellText.Column4Header)

        For intRow = 1 To _columnCount
            If _currentIndex = -1 Then
                glsys.SetData(intRow, 1, Format(_columnRatios(intRow), GetCachedBinder(31814)))
            Else
                glsys.SetData(intRow, 1, Format(_baseValues(intRow), GetCachedBinder(31814)))
            End If
        Next intRow

        ' Columns 2 onward are blanked in their data and style; any exception here is discarded so
        ' that the highlighting below still runs.
        Try
            rng = glsys.GetCellRange(1, 2, glsys.Rows.Count - 1, glsys.Cols.Count - 1)
            rng.Data = Nothing
            rng.Style = Nothing
        Catch ex As System.Exception
        End Try

        ' Only the filled value cells in column 1 get the info background.
        rng = glsys.GetCellRange(1, 1, _columnCount, 1)

        ' Set the cell style.
        rng.StyleNew.BackColor = SystemColors.Info

    End Sub
    '===================================
    Private Sub OnExample1Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Beispiel1ToolStripMenuItem.Click

        ' Each menu item just passes its scenario number to LoadExample.
        LoadExample(1)

    End Sub
    '===================================
    Private Sub OnExample2Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Beispiel2ToolStripMenuItem.Click

        LoadExample(2)

    End Sub
    '===================================
    Private Sub OnExample3Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Beispiel3ToolStripMenuItem.Click

        LoadExample(3)

    End Sub
    '===================================
    Private Sub ResizeGridColumns(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim Pcol As Integer

        ' List1 splits its client width evenly across all of its columns and centres both normal
        ' and fixed cells.
        With List1
            .Refresh()
            For Pcol = 0 To .Cols.Count - 1
                .Cols(Pcol).Width = CInt(.ClientSize.Width / .Cols.Count)
                .Cols(Pcol).TextAlign = TextAlignEnum.CenterCenter
                .Cols(Pcol).TextAlignFixed = TextAlignEnum.CenterCenter
            Next Pcol
        End With

        With glsys
            ' Refresh runs before ClientSize is read, so the widths come from the current layout.
            .Refresh()
            .Cols(0).Width = 150
            Dim colShare As Integer = CInt((.ClientSize.Width - .Cols(0).Width) / (.Cols.Count - 1))
            For Pcol = 0 To .Cols.Count - 1
                ' Column 0 keeps its width of 150 and the other columns share the rest. For
                ' example, a 750 client width with 5 columns gives (750-150)/4 = 150 each.
                If Pcol > 0 Then .Cols(Pcol).Width = colShare
                .Cols(Pcol).TextAlign = TextAlignEnum.CenterCenter
                .Cols(Pcol).TextAlignFixed = TextAlignEnum.CenterCenter
            Next Pcol
        End With

        ' Docking the layout panel to the top is reapplied after every resize.
        TableLayoutPanel1.Dock = DockStyle.Top

    End Sub
    '===================================
End Class
End Namespace
