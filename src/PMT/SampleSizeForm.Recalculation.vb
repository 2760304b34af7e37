' Checks the two probability tables entered on the form and, when they pass, derives a value range
' and evenly spaced bin thresholds from them. Recalculate reads the left grid up to the row count
' typed in one text box and checks that its probabilities sum to 1 and that its values never
' decrease. In phase 1 it repeats both checks on the right grid. A failed check shows a message,
' marks the button text invalid and returns before any range or threshold is computed.
Option Strict Off
Option Explicit On

Namespace PMT
Partial Public Class SampleSizeForm
	Inherits System.Windows.Forms.Form

    Friend WithEvents fgProb As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents C1Sizer3 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart

    ''' <summary>
    ''' Step between neighbouring thresholds; set by Recalculate from _minValue and kept after the
    ''' call.
    ''' </summary>
    Dim _stepWidth As Single

Public Sub Recalculate()
	Dim index As Integer
	Dim leftSum, rightSum, leftUnordered, rightUnordered, lastBin, firstBin As Single
	Dim phase2Value, phase3Value, limit As Single

    EndGridUpdate(GetPrimaryGrid(Me))
    EndGridUpdate(GetSecondaryGrid(Me))
    ApplyGridLayout(Nothing, Nothing)
    ' Both text boxes must be numeric; otherwise it returns silently, leaving every array as it
    ' was.
    If Not IsNumericValue(GetTextBoxText(GetMLControl(Me))) Then Exit Sub
    If Not IsNumericValue(GetTextBoxText(GetMRControl(Me))) Then Exit Sub

    SampleCount = ConvertStringToInteger(GetTextBoxText(GetMLControl(Me)))
    leftSum = 0
    ' Rows 1 to SampleCount are read: column 0 goes into RawValues, column 1 into Deviations and
    ' the running sum.
    For index = 1 To SampleCount
        If GetProbabilityGridLeft(Me) IsNot Nothing Then
            RawValues(index) = ConvertObjectToInteger(GetGridCell(GetProbabilityGridLeft(Me), index, 0))
            Deviations(index) = ConvertToFloat(ConvertObjectToString(GetGridCell(GetProbabilityGridLeft(Me), index, 1)))
            leftSum += Deviations(index)
        End If
    Next index
    ' Rounds the sum to four decimals before comparing, so float drift is tolerated: 0.99996 +
    ' 0.00005 gives 1.00001, cut to "1.000", which parses as 1.
    _currentFileName = GetLeftCharacters(FormatValue(leftSum + 0.00005, ""), 5)
    leftSum = ConvertToFloat(_currentFileName)
    If leftSum <> 1 Then
        ShowMessageBox(ConcatThreeStrings(ResourceKeys.CellText.LeftSumMessage, BoxInteger(2248), FormatValue(leftSum, BoxInteger(6982))), MsgBoxStyle.Critical, GetFormText(Me))
        SetButtonText(GetButton1(Me), ConcatTwoStrings(BoxInteger(5418), ResourceKeys.CellText.InvalidSuffix))
        Exit Sub
    End If
    SetButtonText(GetButton1(Me), ConcatTwoStrings(BoxInteger(5418), ResourceKeys.CellText.ValidSuffix))
    leftUnordered = 0
    ' A single descending neighbour pair fails the check; equal neighbouring values pass.
    For index = 2 To SampleCount
        If RawValues(index) < RawValues(index - 1) Then
            leftUnordered = 1
        End If
    Next index
    If leftUnordered = 1 Then
        ShowMessageBox(ResourceKeys.CellText.LeftOrderMessage, MsgBoxStyle.Critical, GetFormText(Me))
        SetButtonText(GetButton1(Me), ConcatTwoStrings(BoxInteger(5418), ResourceKeys.CellText.InvalidSuffix))
        Exit Sub
    End If
    SetButtonText(GetButton1(Me), ConcatTwoStrings(BoxInteger(5418), ResourceKeys.CellText.ValidSuffix))

    If Phase = 1 Then
        GridLimit = ConvertStringToInteger(GetTextBoxText(GetMRControl(Me)))
        rightSum = 0
        ' Unlike the left loop, rows whose first cell is empty are skipped, so their Weights and
        ' Offsets entries keep earlier values.
        For index = 1 To GridLimit
            If GetGridCell(GetProbabilityGrid(Me), index, 0) IsNot Nothing Then
                Weights(index) = ConvertObjectToInteger(GetGridCell(GetProbabilityGrid(Me), index, 0))
                Offsets(index) = ConvertToFloat(ConvertObjectToString(GetGridCell(GetProbabilityGrid(Me), index, 1)))
                rightSum += Offsets(index)
            End If
        Next index

        rightUnordered = 0
        For index = 2 To GridLimit
            If Weights(index) < Weights(index - 1) Then
                rightUnordered = 1
            End If
        Next index

        _currentFileName = GetLeftCharacters(FormatValue(rightSum + 0.00005, ""), 5)
        rightSum = ConvertToFloat(_currentFileName)
        If rightSum <> 1 Then
            ShowMessageBox(ConcatThreeStrings(ResourceKeys.CellText.RightSumMessage, BoxInteger(2248), FormatValue(rightSum, BoxInteger(6982))), MsgBoxStyle.Critical, GetFormText(Me))
            SetButtonText(GetButton1(Me), ConcatTwoStrings(BoxInteger(5418), ResourceKeys.CellText.InvalidSuffix))
            ' On a failed right-hand check, one of the two count boxes is disabled before
            ' returning.
            SetControlEnabled(GetMRControl(Me), False)
            Exit Sub
        End If
        SetButtonText(GetButton1(Me), ConcatTwoStrings(BoxInteger(5418), ResourceKeys.CellText.ValidSuffix))
        If rightUnordered = 1 Then
            ShowMessageBox(ResourceKeys.CellText.RightOrderMessage, MsgBoxStyle.Critical, GetFormText(Me))
            SetControlEnabled(GetMLControl(Me), False)
            SetButtonText(GetButton1(Me), ConcatTwoStrings(BoxInteger(5418), ResourceKeys.CellText.InvalidSuffix))
            Exit Sub
        End If
        SetButtonText(GetButton1(Me), ConcatTwoStrings(BoxInteger(5418), ResourceKeys.CellText.ValidSuffix))
    End If

    If Phase = 1 Then
        ' Phase 1 takes the range ends from the products of the first entries and of the last
        ' entries of both tables.
        _maxValue = RawValues(1) * Weights(1)
        _minValue = RawValues(SampleCount) * Weights(GridLimit)
    End If
    If Phase = 2 Then
        _maxValue = 0
        phase2Value = RawValues(SampleCount)
        ' Last left value plus 3, scaled by BaseValue: a last value of 5 with BaseValue 2 gives
        ' 16.
        _minValue = (phase2Value + 3) * BaseValue
    End If
    If Phase = 3 Then
        _maxValue = 0
        _minValue = 10 * BaseValue
        phase3Value = RawValues(SampleCount)
        _minValue = (phase3Value + 3) * BaseValue
    End If

    firstBin = 0
    lastBin = CurrentBin
    limit = _minValue
    ' The first test wins, so a limit of 45 with CurrentBin 50 gives a step of 1. Otherwise each
    ' 20-unit band adds 1, so 75 gives 4, and anything of 201 or more gives 50.
    If limit < CurrentBin + 1 Then
        _stepWidth = 1
    ElseIf limit < 41 Then
        _stepWidth = 2
    ElseIf limit < 61 Then
        _stepWidth = 3
    ElseIf limit < 81 Then
        _stepWidth = 4
    ElseIf limit < 101 Then
        _stepWidth = 5
    ElseIf limit < 121 Then
        _stepWidth = 6
    ElseIf limit < 141 Then
        _stepWidth = 7
    ElseIf limit < 161 Then
        _stepWidth = 8
    ElseIf limit < 181 Then
        _stepWidth = 9
    ElseIf limit < 201 Then
        _stepWidth = 10
    Else
        _stepWidth = 50
    End If

    Thresholds(1) = TruncateSingle(firstBin)
    Thresholds(CurrentBin) = TruncateSingle(lastBin)
    ' Each threshold is the previous one plus _stepWidth, starting at 0: a step of 4 gives 0, 4, 8
    ' and so on up to index CurrentBin.
    For index = 2 To CurrentBin
        Thresholds(index) = Thresholds(index - 1) + _stepWidth
    Next index
    ' State is set to -1 only when every check has passed.
    State = -1

End Sub

End Class
End Namespace
