' Restricts keyboard input to digits, control keys and one occurrence of the separator held in
' Geometry.UiDefaults.DefaultValue, showing Localization.SharedState.OkOnly2 as an error on any
' rejected control. RunOptimization checks the arrays indexed 1 to _productCount, calls Feasib,
' and writes period and cost results to the results grid, ending with BuildChart.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class ABCLOT
        Inherits Form

        ''' <summary>
        ''' Clearing the editor's error first removes an earlier rejection message once a valid key
        ''' follows. The separator passes only when the editor text lacks it, so typing it into "12"
        ''' works but a second one is rejected.
        ''' </summary>
        Public Sub NumeinFG(sender As Object, e As KeyPressEditEventArgs)
            Dim grid As C1FlexGrid
            grid = CType(sender, C1FlexGrid)
            SetControlError(GetRootControl(Me), GetGridEditor(grid), "")
            If Not (IsDigitChar(GetPressedKeyChar(e)) Or IsControlChar(GetPressedKeyChar(e)) Or _
                (CompareTexts(CharToText(GetPressedKeyChar(e)), Geometry.UiDefaults.DefaultValue, False) = 0 And _
                IndexOfText(GetControlText(GetGridEditor(grid)), Geometry.UiDefaults.DefaultValue) = -1)) Then
                SetControlError(GetRootControl(Me), GetGridEditor(grid), Localization.SharedState.OkOnly2)
                SetKeyHandled(e, True)
            End If
        End Sub

        Public Sub Numein(sender As Object, e As KeyPressEventArgs)
            SetControlError(GetRootControl(Me), CType(sender, Control), "")
            Dim allowedKey As Object = IsDigitChar(GetKeyChar(e)) Or IsControlChar(GetKeyChar(e))
            Dim separatorKey As Object = CompareTexts(CharToText(GetKeyChar(e)), Geometry.UiDefaults.DefaultValue, False) = 0
            ' The control text and the search in it are reached through late-bound members named
            ' by resource strings, so any sender exposing them works.
            Dim controlText As Object = LateGetMember(sender, Nothing, LoadResourceString(2510), New Object() {}, Nothing, Nothing, Nothing)
            Dim args As Object() = New Object() {Geometry.UiDefaults.DefaultValue}
            ' Marks the argument as ByRef, so a value the late-bound call writes back is copied
            ' into Geometry.UiDefaults.DefaultValue.
            Dim copyBack As Boolean() = New Boolean() {True}
            Dim position As Object = LateGetMember(controlText, Nothing, LoadResourceString(2522), args, Nothing, Nothing, copyBack)
            If copyBack(0) Then
                Geometry.UiDefaults.DefaultValue = CStr(args(0))
            End If
            ' The operands are Object, so the test is late-bound and CBool turns its result into
            ' the branch condition.
            If CBool(Not (allowedKey Or (separatorKey And position = -1))) Then
                SetControlError(GetRootControl(Me), CType(sender, Control), Localization.SharedState.OkOnly2)
                SetKeyPressHandled(e, True)
            End If
        End Sub

        Private Sub RunOptimization(sender As Object, e As EventArgs) Handles BearbeitenToolStripMenuItem.Click
            Dim invalid As Integer
            Dim limit As Single
            Dim i, col As Integer

            ' A value of zero or less in Values, Thresholds or VectorB for any product from 1 to
            ' _productCount aborts the run; index 0 is never checked.
            invalid = 0
            For i = 1 To _productCount
                If Values(i) <= 0 Then invalid = -1
                If Thresholds(i) <= 0 Then invalid = -1
                If VectorB(i) <= 0 Then invalid = -1
            Next

            If invalid = -1 Then
                ShowMessage(LoadResourceString(5360), MsgBoxStyle.Critical, GetFormText(Me))
                _dataPending = False
                Exit Sub
            End If

            SetButtonText(GetButton1(Me), ConcatStrings(LoadResourceString(5418), Localization.SharedState.Suffix))
            If Not _isInitialized Then
                PopulateGrid(1)
            End If
            Feasib(limit)
            ' Without a result from Feasib nothing is reported and the grids are left as they
            ' were.
            If Not _hasResult Then Exit Sub

            ' Ratios and Thresholds are saved before the two sorts and restored after, so they
            ' keep their order whatever the sort calls do to them.
            For i = 1 To _productCount
                WeightsF(i) = Ratios(i)
                WeightsE(i) = Thresholds(i)
            Next
            SortByThresholds(_productCount, Thresholds, IndexesC)
            SortByRatios(_productCount, Ratios, IndexesB)
            For i = 1 To _productCount
                Ratios(i) = WeightsF(i)
                Thresholds(i) = WeightsE(i)
            Next

            ' Heading text depends on _endPeriod (1, 2 or any other) and on whether _isLoaded is
            ' 1.
            If _endPeriod = 1 Then
                ReportText = CStr(LoadResourceString(5424))
            ElseIf _endPeriod = 2 Then
                ReportText = CStr(LoadResourceString(5434))
            Else
                ReportText = CStr(LoadResourceString(5446))
            End If
            If _isLoaded = 1 Then
                ReportText = CStr(ConcatStrings(ReportText, LoadResourceString(5458)))
            Else
                ReportText = CStr(ConcatStrings(ReportText, LoadResourceString(5464)))
            End If
            SetGridText(GetResultsField(Me), ReportText)

            ' Only _isLoaded values 1 and 2 run a routine; any other value skips both.
            Select Case _isLoaded
                Case 1
                    East(_endPeriod)
                Case 2
                    South(_endPeriod)
            End Select

            ' These grid updates are ended together near the end of the method; the earlier exits
            ' return before they begin.
            BeginGridUpdate(GetResultsField(Me))
            BeginGridUpdate(GetGlsys(Me))
            BerechneKosten()

            ' ReportText was reused, so the heading is built again and extended with the formatted
            ' _totalCost2 for the status label.
            If _endPeriod = 1 Then
                ReportText = CStr(LoadResourceString(5424))
            ElseIf _endPeriod = 2 Then
                ReportText = CStr(LoadResourceString(5434))
            Else
                ReportText = CStr(LoadResourceString(5446))
            End If
            If _isLoaded = 1 Then
                ReportText = CStr(ConcatStrings(ReportText, LoadResourceString(5458)))
            Else
                ReportText = CStr(ConcatStrings(ReportText, LoadResourceString(5464)))
            End If
            ReportText = CStr(JoinThreeStrings(ReportText, LoadResourceString(5470), FormatValue(_totalCost2, LoadResourceString(5492))))
            SetToolItemText(GetStatusLabel(Me), ReportText)

            ReportText = CStr(LoadResourceString(5504))
            For col = 1 To _columnCount
                ReportText = CStr(JoinThreeStrings(ReportText, LoadResourceString(5522), FormatValue(Inventory(col), "")))
            Next
            AddGridItem(GetResultsField(Me), ReportText)

            ' Filled backward from the last column, which is 0. With three columns, Inventory(3) =
            ' -4 and Inventory(2) = 1 give WeightsK 3, 4, 0. Any result below 0.00001, including a
            ' negative one, becomes 0.
            WeightsK(_columnCount) = 0
            For col = _columnCount - 1 To 1 Step -1
                WeightsK(col) = WeightsK(col + 1) - Inventory(col + 1)
                If WeightsK(col) < 0.00001 Then
                    WeightsK(col) = 0
                End If
            Next

            ReportText = CStr(LoadResourceString(5528))
            For col = 1 To _columnCount
                ReportText = CStr(JoinThreeStrings(ReportText, LoadResourceString(5522), FormatValue(WeightsK(col), "")))
            Next
            AddGridItem(GetResultsField(Me), ReportText)

            ReportText = CStr(LoadResourceString(5542))
            AddGridItem(GetResultsField(Me), ReportText)
            For i = 1 To _productCount
                ReportText = CStr(ConcatStrings(LoadResourceString(5564), FormatValue(i, "")))
                For col = 1 To _columnCount
                    ReportText = CStr(JoinThreeStrings(ReportText, LoadResourceString(5522), FormatValue(_costMatrix(i, col), "")))
                Next
                AddGridItem(GetResultsField(Me), ReportText)
            Next

            ' Covers the caption row added above plus the _productCount product rows, across all
            ' columns, and colours them light green.
            _costRange = GetGridCellRange(GetResultsField(Me), GetRowCount(GetGridRows(GetResultsField(Me))) - _productCount - 1, 0, GetRowCount(GetGridRows(GetResultsField(Me))) - 1, GetColumnCount(GetGridColumns(GetResultsField(Me))) - 1)
            SetCellBackColor(_costRange.StyleNew, GetLightGreenColor())

            ' Added after the colouring, so the total line keeps the default style.
            ReportText = CStr(ConcatStrings(LoadResourceString(5572), FormatValue(_totalCost2, "")))
            AddGridItem(GetResultsField(Me), ReportText)
            AutoFitColumns(Nothing, Nothing)
            EndGridUpdate(GetResultsField(Me))
            EndGridUpdate(GetGlsys(Me))
            BuildChart()
        End Sub
    End Class
End Namespace
