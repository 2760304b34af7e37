' Builds the state list and the linear equation system of a Markov chain over level pairs (i, j)
' from the form's inputs, then prepares the grid that shows it. FillMarkovGrid reads three rates
' and two sizes from text boxes and labels every reachable pair in a fixed order, storing each
' pair in StatePairs. It then writes one row of TransitionMatrix per state in that same order,
' finding each column with FindStatePair, so labelling must finish first. The last row becomes a
' row of ones with a matching 1 in InitialProbabilities. Finally the grid is sized to the state
' count and its header row and column are coloured.
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class Markov3
    Inherits System.Windows.Forms.Form

    Private Sub FillMarkovGrid(ByVal firstSize As Integer, ByVal secondSize As Integer)
        Dim k As Integer, m As Integer
        Dim row As Integer, col As Integer
        Dim GV As C1FlexGrid
        Dim rg As CellRange

        '   Lee los parámetros del modelo
        InitializeModel()
        ' MaxValue, MaxValue2 and Scale are the only rates used as matrix coefficients below.
        MaxValue = ParseSingle(GetTextBoxText(GetEin1(Me)))
        MaxValue2 = ParseSingle(GetTextBoxText(GetEin2(Me)))
        Scale = ParseSingle(GetTextBoxText(GetEin3(Me)))
        ' Both parameters are overwritten from the text boxes here, so the values passed in have
        ' no effect.
        firstSize = ParseInteger(GetTextBoxText(GetNPbox2(Me)))
        secondSize = ParseInteger(GetTextBoxText(GetNPBox3(Me)))
        ' The bounds are the entered sizes plus one: entering 2 and 3 gives SelectedIndex = 3 and
        ' ChartType = 4.
        SelectedIndex = firstSize + 1
        ChartType = secondSize + 1
        SelectedIndex = firstSize + 1
        ChartType = secondSize + 1

        '   Etiquetas y posiciones de los estados
        StateCount = 1
        ' StateCount counts states as they are labelled. State 1 is level pair (0,0). After
        ' labelling, StateCount holds the total, SelectedIndex*ChartType + 2*SelectedIndex +
        ' 2*ChartType + 3. For example, entering 1 and 1 gives 2*2 + 4 + 4 + 3 = 15 states.
        Labels(StateCount) = GetObjectFromId(170154)
        SetArrayItem(StatePairs, StateCount, 1, 0)
        SetArrayItem(StatePairs, StateCount, 2, 0)
        For k = 1 To ChartType
            StateCount = StateCount + 1
            Labels(StateCount) = ConcatThreeStrings(GetObjectFromId(170144), FormatValue(k, GetObjectFromId(2254)), GetObjectFromId(5740))
            SetArrayItem(StatePairs, StateCount, 1, 0)
            SetArrayItem(StatePairs, StateCount, 2, k)
        Next k
        ' Second level ChartType + 1 exists for first levels 0 to SelectedIndex. First level
        ' SelectedIndex + 1 only reaches second levels 0 to ChartType.
        StateCount = StateCount + 1
        Labels(StateCount) = ConcatThreeStrings(GetObjectFromId(170144), FormatValue(ChartType + 1, GetObjectFromId(2254)), GetObjectFromId(5740))
        SetArrayItem(StatePairs, StateCount, 1, 0)
        SetArrayItem(StatePairs, StateCount, 2, ChartType + 1)

        For k = 1 To SelectedIndex
            StateCount = StateCount + 1
            Labels(StateCount) = ConcatThreeStrings(GetObjectFromId(54468), FormatValue(k, GetObjectFromId(2254)), GetObjectFromId(171138))
            SetArrayItem(StatePairs, StateCount, 1, k)
            SetArrayItem(StatePairs, StateCount, 2, 0)
        Next k

        For k = 1 To SelectedIndex
            For m = 1 To ChartType
                StateCount = StateCount + 1
                Labels(StateCount) = ConcatStringArray(New String() {GetObjectFromId(54468), FormatValue(k, GetObjectFromId(2254)), GetObjectFromId(5734), FormatValue(m, GetObjectFromId(2254)), GetObjectFromId(5740)})
                SetArrayItem(StatePairs, StateCount, 1, k)
                SetArrayItem(StatePairs, StateCount, 2, m)
            Next m
        Next k

        ' With SelectedIndex = 1 (size 0) this block is skipped, and only the pair (1, ChartType +
        ' 1) is added below.
        If SelectedIndex - 1 >= 1 Then
            For k = 1 To SelectedIndex - 1
                StateCount = StateCount + 1
                Labels(StateCount) = ConcatStringArray(New String() {GetObjectFromId(54468), FormatValue(k, GetObjectFromId(2254)), GetObjectFromId(5734), FormatValue(ChartType + 1, GetObjectFromId(2254)), GetObjectFromId(5740)})
                SetArrayItem(StatePairs, StateCount, 1, k)
                SetArrayItem(StatePairs, StateCount, 2, ChartType + 1)
            Next k
        End If
        StateCount = StateCount + 1
        Labels(StateCount) = ConcatStringArray(New String() {GetObjectFromId(54468), FormatValue(SelectedIndex, GetObjectFromId(2254)), GetObjectFromId(5734), FormatValue(ChartType + 1, GetObjectFromId(2254)), GetObjectFromId(5740)})
        SetArrayItem(StatePairs, StateCount, 1, SelectedIndex)
        SetArrayItem(StatePairs, StateCount, 2, ChartType + 1)

        ' The top first level, SelectedIndex + 1, starts at second level 0. When ChartType is 1,
        ' the guarded loop adds nothing and only (SelectedIndex + 1, 0) and (SelectedIndex + 1, 1)
        ' exist.
        StateCount = StateCount + 1
        Labels(StateCount) = ConcatThreeStrings(GetObjectFromId(54468), FormatValue(SelectedIndex + 1, GetObjectFromId(2254)), GetObjectFromId(171138))
        SetArrayItem(StatePairs, StateCount, 1, SelectedIndex + 1)
        SetArrayItem(StatePairs, StateCount, 2, 0)
        If ChartType - 1 >= 1 Then
            For k = 1 To ChartType - 1
                StateCount = StateCount + 1
                Labels(StateCount) = ConcatStringArray(New String() {GetObjectFromId(54468), FormatValue(SelectedIndex + 1, GetObjectFromId(2254)), GetObjectFromId(5734), FormatValue(k, GetObjectFromId(2254)), GetObjectFromId(5740)})
                SetArrayItem(StatePairs, StateCount, 1, SelectedIndex + 1)
                SetArrayItem(StatePairs, StateCount, 2, k)
            Next k
        End If
        StateCount = StateCount + 1
        Labels(StateCount) = ConcatStringArray(New String() {GetObjectFromId(54468), FormatValue(SelectedIndex + 1, GetObjectFromId(2254)), GetObjectFromId(5734), FormatValue(ChartType, GetObjectFromId(2254)), GetObjectFromId(5740)})
        SetArrayItem(StatePairs, StateCount, 1, SelectedIndex + 1)
        SetArrayItem(StatePairs, StateCount, 2, ChartType)

        '   Matriz de transición
        row = 1
        ' Rows are added in the same order the states were labelled, so row r is the equation for
        ' state r. Columns come from FindStatePair on the same level pairs stored in StatePairs,
        ' so labelling must finish before this block.
        col = FindStatePair(0, 0)
        ' Every row follows one pattern. The diagonal gets minus the sum of the rates that apply
        ' at this pair. MaxValue links to (i - 1, j), MaxValue2 to (i + 1, j - 1) and Scale to (i,
        ' j + 1). At (0, 0) only MaxValue applies.
        SetMatrixItem(TransitionMatrix, row, col, -MaxValue)
        col = FindStatePair(0, 1)
        SetMatrixItem(TransitionMatrix, row, col, Scale)
        ' When k = ChartType, the Scale column is FindStatePair(0, ChartType + 1), which exists
        ' because of the pair labelled after this loop's twin above.
        For k = 1 To ChartType
            row = row + 1
            col = FindStatePair(0, k)
            SetMatrixItem(TransitionMatrix, row, col, -(MaxValue + Scale))
            col = FindStatePair(1, k - 1)
            SetMatrixItem(TransitionMatrix, row, col, MaxValue2)
            col = FindStatePair(0, k + 1)
            SetMatrixItem(TransitionMatrix, row, col, Scale)
        Next k
        row = row + 1
        col = FindStatePair(0, ChartType + 1)
        SetMatrixItem(TransitionMatrix, row, col, -(MaxValue + Scale))
        col = FindStatePair(1, ChartType)
        SetMatrixItem(TransitionMatrix, row, col, MaxValue2)

        ' Second level is 0 here, so Scale is missing from the diagonal sum but still links to (k,
        ' 1).
        For k = 1 To SelectedIndex
            row = row + 1
            col = FindStatePair(k, 0)
            SetMatrixItem(TransitionMatrix, row, col, -(MaxValue + MaxValue2))
            col = FindStatePair(k - 1, 0)
            SetMatrixItem(TransitionMatrix, row, col, MaxValue)
            col = FindStatePair(k, 1)
            SetMatrixItem(TransitionMatrix, row, col, Scale)
        Next k

        ' All three rates apply to inner pairs. When k = SelectedIndex, the MaxValue2 column
        ' (SelectedIndex + 1, m - 1) exists because the top first level covers second levels 0 to
        ' ChartType - 1.
        For k = 1 To SelectedIndex
            For m = 1 To ChartType
                row = row + 1
                col = FindStatePair(k, m)
                SetMatrixItem(TransitionMatrix, row, col, -(MaxValue + MaxValue2 + Scale))
                col = FindStatePair(k - 1, m)
                SetMatrixItem(TransitionMatrix, row, col, MaxValue)
                col = FindStatePair(k + 1, m - 1)
                SetMatrixItem(TransitionMatrix, row, col, MaxValue2)
                col = FindStatePair(k, m + 1)
                SetMatrixItem(TransitionMatrix, row, col, Scale)
            Next m
        Next k

        ' At second level ChartType + 1 the diagonal leaves out MaxValue2, while MaxValue2 still
        ' links to (k + 1, ChartType).
        If SelectedIndex - 1 >= 1 Then
            For k = 1 To SelectedIndex - 1
                row = row + 1
                col = FindStatePair(k, ChartType + 1)
                SetMatrixItem(TransitionMatrix, row, col, -(MaxValue + Scale))
                col = FindStatePair(k - 1, ChartType + 1)
                SetMatrixItem(TransitionMatrix, row, col, MaxValue)
                col = FindStatePair(k + 1, ChartType)
                SetMatrixItem(TransitionMatrix, row, col, MaxValue2)
            Next k
        End If
        ' The corner (SelectedIndex, ChartType + 1) has only Scale on its diagonal.
        row = row + 1
        col = FindStatePair(SelectedIndex, ChartType + 1)
        SetMatrixItem(TransitionMatrix, row, col, -Scale)
        col = FindStatePair(SelectedIndex - 1, ChartType + 1)
        SetMatrixItem(TransitionMatrix, row, col, MaxValue)
        col = FindStatePair(SelectedIndex + 1, ChartType)
        SetMatrixItem(TransitionMatrix, row, col, MaxValue2)

        ' At the top first level the diagonal leaves out MaxValue, starting with (SelectedIndex +
        ' 1, 0), which has only MaxValue2.
        row = row + 1
        col = FindStatePair(SelectedIndex + 1, 0)
        SetMatrixItem(TransitionMatrix, row, col, -MaxValue2)
        col = FindStatePair(SelectedIndex, 0)
        SetMatrixItem(TransitionMatrix, row, col, MaxValue)
        col = FindStatePair(SelectedIndex + 1, 1)
        SetMatrixItem(TransitionMatrix, row, col, Scale)
        If ChartType - 1 >= 1 Then
            For k = 1 To ChartType - 1
                row = row + 1
                col = FindStatePair(SelectedIndex + 1, k)
                SetMatrixItem(TransitionMatrix, row, col, -(MaxValue2 + Scale))
                col = FindStatePair(SelectedIndex, k)
                SetMatrixItem(TransitionMatrix, row, col, MaxValue)
                col = FindStatePair(SelectedIndex + 1, k + 1)
                SetMatrixItem(TransitionMatrix, row, col, Scale)
            Next k
        End If
        ' This row belongs to the last labelled state, index StateCount. The normalization loop
        ' below overwrites it.
        row = row + 1
        col = FindStatePair(SelectedIndex + 1, ChartType)
        SetMatrixItem(TransitionMatrix, row, col, -(MaxValue2 + Scale))
        col = FindStatePair(SelectedIndex, ChartType)
        SetMatrixItem(TransitionMatrix, row, col, MaxValue)
        ' The right-hand side gets a 1 only in the last position, matching the row of ones written
        ' below.
        SetMatrixItem(InitialProbabilities, StateCount, 1, 1.0F)

        '   Tamaño de la grilla
        If StateCount > 20 Then
            SampleCount = StateCount
            SetRowCount(GetGridRows(GetGlsys(Me)), SampleCount + 1)
            SetColumnCount(GetGridColumns(GetGlsys(Me)), SampleCount + 2)
        Else
            SampleCount = 20
            SetRowCount(GetGridRows(GetGlsys(Me)), 21)
            SetColumnCount(GetGridColumns(GetGlsys(Me)), 22)
        End If
        SetGridRow(GetGlsys(Me), StateCount)

        '   Fila de normalización
        For k = 1 To StateCount + 1
            SetMatrixItem(TransitionMatrix, StateCount, k, 1.0F)
            SetGridCell(GetGlsys(Me), StateCount, k, FormatValue(GetMatrixItem(TransitionMatrix, StateCount, k), GetObjectFromId(31726)))
        Next k

        '   Encabezados
        GV = GetGlsys(Me)
        ' StyleNew gives the whole range its own style, so only header row 0 and column 0 take the
        ' accent background and blue text.
        rg = GetGridCellRange(GV, 0, 0, 0, GetColumnCount(GetGridColumns(GV)) - 1)
        SetCellBackColor(rg.StyleNew, Global.Helpers.FlexGridHelpers.AccentColor)
        SetCellForeColor(rg.StyleNew, GetBlueColor())
        rg = GetGridCellRange(GV, 0, 0, GetRowCount(GetGridRows(GV)) - 1, 0)
        SetCellBackColor(rg.StyleNew, Global.Helpers.FlexGridHelpers.AccentColor)
        SetCellForeColor(rg.StyleNew, GetBlueColor())
        GV = Nothing
    End Sub
End Class
End Namespace
