' Solves the linear system held in Coefficients for every right-hand-side column in PairFloatGrid
' by Gauss-Jordan elimination with full pivoting, leaving the inverse in Coefficients and the
' solutions in PairFloatGrid. DatenUebernahme sets _maxIndex, the order of the system, from
' UiDefaults, copies factors and link counts into the form's arrays and fills the global system
' grid before the layout is rebuilt. ExportToXmlFile writes _maxIndex back to UiDefaults and then
' saves through SaveXMLFile, so the stored count matches the form. The solver's loop counters and
' pivot values are class fields, so they keep their last values after SolveMatrix returns.
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Localization

Namespace PMT
Partial Public Class flabgl
    Inherits Form

    ''' <summary>
    ''' Pass counter of the elimination; PivotRows and Anchors are written at this position, one
    ''' entry per chosen pivot.
    ''' </summary>
    Private _outputIndex As Integer
    ''' <summary>
    ''' Column of the chosen pivot; after the row swap it is also the row that holds the pivot.
    ''' </summary>
    Private _pivotIndex As Integer
    ''' <summary>
    ''' Row where the pivot was found, before any swap.
    ''' </summary>
    Private _sourceIndex As Integer
    Private _stepIndex As Integer
    Private _rowIndex As Integer
    Private _columnIndex As Integer
    Private _targetIndex As Integer
    ''' <summary>
    ''' Largest absolute value seen so far in the current pivot search.
    ''' </summary>
    Private _threshold As Single
    Private _pivotValue As Single
    Private _reciprocalPivot As Single

    ''' <summary>
    ''' Markers counts how often each column has been taken as pivot: 0 means still free and 1 means
    ''' used, while a value above 1 is reported as an error. Both early exits leave Coefficients and
    ''' PairFloatGrid partly reduced.
    ''' </summary>
    Private Sub SolveMatrix()
        Dim n As Integer = _maxIndex

        For _stepIndex = 1 To n
            Markers(_stepIndex) = 0
        Next

        For _outputIndex = 1 To n
            _threshold = 0
            For _stepIndex = 1 To n
                If Markers(_stepIndex) <> 1 Then
                    For _rowIndex = 1 To n
                        If Markers(_rowIndex) = 0 Then
                            ' Because of >=, ties go to the later element, and when every free
                            ' entry is zero the last one is still picked, so the zero-pivot check
                            ' further down catches a singular matrix.
                            If AbsoluteValue(GetMatrixCell(Coefficients, _stepIndex, _rowIndex)) >= _threshold Then
                                _threshold = AbsoluteValue(GetMatrixCell(Coefficients, _stepIndex, _rowIndex))
                                _sourceIndex = _stepIndex
                                _pivotIndex = _rowIndex
                            End If
                        ElseIf Markers(_rowIndex) > 1 Then
                            ShowMessageBox(GetLookupItem(59536), MsgBoxStyle.OkOnly, Nothing)
                            Exit Sub
                        End If
                    Next
                End If
            Next

            Markers(_pivotIndex) += 1

            ' Swapping rows moves the pivot onto the diagonal at (_pivotIndex, _pivotIndex), and
            ' the right-hand sides are swapped along with it so each equation stays intact.
            ' Example: for [[0,2],[3,1]] the first search finds 3 at row 2, column 1, so rows 1
            ' and 2 are exchanged.
            If _sourceIndex <> _pivotIndex Then
                For _columnIndex = 1 To n
                    _pivotValue = GetMatrixCell(Coefficients, _sourceIndex, _columnIndex)
                    SetMatrixCell(Coefficients, _sourceIndex, _columnIndex, GetMatrixCell(Coefficients, _pivotIndex, _columnIndex))
                    SetMatrixCell(Coefficients, _pivotIndex, _columnIndex, _pivotValue)
                Next
                For _columnIndex = 1 To _stationCount
                    _pivotValue = GetMatrixCell(PairFloatGrid, _sourceIndex, _columnIndex)
                    SetMatrixCell(PairFloatGrid, _sourceIndex, _columnIndex, GetMatrixCell(PairFloatGrid, _pivotIndex, _columnIndex))
                    SetMatrixCell(PairFloatGrid, _pivotIndex, _columnIndex, _pivotValue)
                Next
            End If

            ' Recording the pair lets the final loop undo the swap on the columns of the inverse.
            PivotRows(_outputIndex) = _sourceIndex
            Anchors(_outputIndex) = _pivotIndex

            If GetMatrixCell(Coefficients, _pivotIndex, _pivotIndex) = 0 Then
                ShowMessageBox(GetLookupItem(59594), MsgBoxStyle.OkOnly, Nothing)
                Exit Sub
            End If

            _reciprocalPivot = CSng(1.0 / GetMatrixCell(Coefficients, _pivotIndex, _pivotIndex))
            ' Setting the diagonal to 1 before scaling leaves 1/pivot there afterwards, which is
            ' how the inverse is built in place; for pivot 3 the cell ends as 0.3333.
            SetMatrixCell(Coefficients, _pivotIndex, _pivotIndex, 1)
            For _columnIndex = 1 To n
                SetMatrixCell(Coefficients, _pivotIndex, _columnIndex, GetMatrixCell(Coefficients, _pivotIndex, _columnIndex) * _reciprocalPivot)
            Next
            For _columnIndex = 1 To _stationCount
                SetMatrixCell(PairFloatGrid, _pivotIndex, _columnIndex, GetMatrixCell(PairFloatGrid, _pivotIndex, _columnIndex) * _reciprocalPivot)
            Next

            For _targetIndex = 1 To n
                If _targetIndex <> _pivotIndex Then
                    _pivotValue = GetMatrixCell(Coefficients, _targetIndex, _pivotIndex)
                    ' Zeroing this entry first makes it end as -pivotValue/pivot after the
                    ' subtraction, which is its value in the inverse.
                    SetMatrixCell(Coefficients, _targetIndex, _pivotIndex, 0)
                    For _columnIndex = 1 To n
                        SetMatrixCell(Coefficients, _targetIndex, _columnIndex, GetMatrixCell(Coefficients, _targetIndex, _columnIndex) - GetMatrixCell(Coefficients, _pivotIndex, _columnIndex) * _pivotValue)
                    Next
                    For _columnIndex = 1 To _stationCount
                        SetMatrixCell(PairFloatGrid, _targetIndex, _columnIndex, GetMatrixCell(PairFloatGrid, _targetIndex, _columnIndex) - GetMatrixCell(PairFloatGrid, _pivotIndex, _columnIndex) * _pivotValue)
                    Next
                End If
            Next
        Next

        ' Row swaps made during elimination permute the columns of the inverse, so they are undone
        ' as column swaps, in reverse order of the passes.
        For _columnIndex = n To 1 Step -1
            If PivotRows(_columnIndex) <> Anchors(_columnIndex) Then
                For _rowIndex = 1 To n
                    _pivotValue = GetMatrixCell(Coefficients, _rowIndex, PivotRows(_columnIndex))
                    SetMatrixCell(Coefficients, _rowIndex, PivotRows(_columnIndex), GetMatrixCell(Coefficients, _rowIndex, Anchors(_columnIndex)))
                    SetMatrixCell(Coefficients, _rowIndex, Anchors(_columnIndex), _pivotValue)
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Uebernimmt die Werte aus den Eingabe-Zellen und schreibt sie in ein Array
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DatenUebernahme()

        Dim i, j As Integer
        Dim Bereich As CellRange

        ' A count below two is reported but not rejected; it is forced to 1 and processing
        ' continues.
        If UiDefaults.MaxIndex < 2 Then
            ShowMessageBox(GetLookupItem(33038), MsgBoxStyle.Critical, GetFormText(Me))
            UiDefaults.MaxIndex = 1
        End If
        _maxIndex = UiDefaults.MaxIndex

        ' Only the first column of Offsets is taken as each item's factor.
        For i = 1 To _maxIndex
            UiDefaults.Factors(i) = GetMatrixCell(UiDefaults.Offsets, i, 1)
        Next i

        SetTextBoxText(GetNpBox(Me), FormatValue(_maxIndex, ""))

        If _maxIndex > 0 Then
            SetGridRowCount(GetRows(GetInputGrid(Me)), 2)
            SetGridRowCount(GetRows(GetProtocolGrid(Me)), 1)
            SetGridRowCount(GetRows(GetOutputGrid(Me)), 1)
            ShowValues = -1
            BeginGridUpdate(GetGlobalSystemGrid(Me))
            Bereich = GetGridCellRange(GetGlobalSystemGrid(Me), _maxIndex + 1, 0, _maxIndex + 1, GetGridColumnCount(GetGridCols(GetGlobalSystemGrid(Me))) - 1)
            ClearGrid(GetGlobalSystemGrid(Me), ClearFlags.All)
            SetGridCellValue(GetGlobalSystemGrid(Me), 0, 0, SharedState.CornerCaption)
            SetGridCellValue(GetGlobalSystemGrid(Me), 0, 1, GetLookupItem(59644))
            SetGridCellValue(GetGlobalSystemGrid(Me), 0, 2, SharedState.ValueCaption)
            ' One header row plus one row per item; column 0 holds the label, column 1 the factor,
            ' and the columns after it the labels of linked items.
            SetGridRowCount(GetRows(GetGlobalSystemGrid(Me)), _maxIndex + 1)

            For i = 1 To _maxIndex
                SetGridCellValue(GetGlobalSystemGrid(Me), i, 0, UiDefaults.LabelTexts(i))
            Next i

            For i = 1 To _maxIndex
                SetGridCellValue(GetGlobalSystemGrid(Me), i, 1, FormatValue(UiDefaults.Factors(i), GetLookupItem(2440)))
            Next i

            ' Rows 1 to _maxIndex of the factor column get the info background color, which sets
            ' them apart from the link columns.
            Bereich = GetGridCellRange(GetGlobalSystemGrid(Me), 1, 1, _maxIndex, 1)
            SetCellStyleBackColor(Bereich.StyleNew, InfoColor())

            For i = 1 To _maxIndex
                ' Durations(i) gives how many links item i has; each link's target index is looked
                ' up in LinkTargets and shown by its label, starting in column 2.
                For j = 1 To UiDefaults.Durations(i)
                    SetGridCellValue(GetGlobalSystemGrid(Me), i, j + 1, UiDefaults.LabelTexts(GetLinkIndex(UiDefaults.LinkTargets, i, j)))
                Next j
            Next i

            EndGridUpdate(GetGlobalSystemGrid(Me))
            SetButtonText(GetPrimaryButton(Me), ConcatStrings(GetLookupItem(5418), SharedState.CalculateCaption))
        End If

        ' Priorities receives the same per-item link counts that drive the grid columns above.
        For i = 1 To _maxIndex
            Priorities(i) = UiDefaults.Durations(i)
        Next i

        bild3()
        ResetGrid(SharedState.GridTitle)
        BuildGridLayout(Nothing, Nothing)
    End Sub 'Datenübernahme

    ''' <summary>
    ''' Exportiert die Daten ins XML Format
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ExportToXmlFile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernToolStripMenuItem.Click
        Dim td As SaveFileDialog
        Dim AdresseFürDaten As String

        td = GetSaveFileDialog(Me)
        SetFileDialogDefaultExt(td, GetLookupItem(25320))
        SetFileDialogFilter(td, GetLookupItem(59656))
        SetDialogTitle(td, SharedState.XmlFilter)
        ' A previously set default name is offered; otherwise the name field is cleared.
        If CompareStrings(_defaultFileName, "", False) <> 0 Then
            SetDialogFileName(td, _defaultFileName)
        Else
            SetDialogFileName(td, "")
        End If
        ' Cancelling leaves UiDefaults untouched and writes nothing.
        If ShowDialogOwned(td, Me) <> DialogResult.OK Then Exit Sub
        AdresseFürDaten = GetDialogFileName(td)
        UiDefaults.MaxIndex = _maxIndex
        SaveXMLFile(AdresseFürDaten)
    End Sub

End Class

End Namespace
