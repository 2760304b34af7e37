' Lets the user pick between two calculation methods from the menu, exit, open help, and zoom the
' grids from the keyboard. Both method handlers run the same reset in a fixed order: set the menu
' check marks, clear the layout arrays and counters, trim the grids, then rebuild the chart title,
' header row and period label. Because the counters are zeroed before the label is built, a fresh
' selection always shows period 1. Help comes from a built file path or from a topic id, depending
' on a ready flag. Key presses scale both grids' fonts together.
Option Explicit On

Namespace PMT
Partial Public Class SilvMeal
    Inherits System.Windows.Forms.Form

    Private Sub SelectGroffMethod(sender As Object, e As EventArgs) Handles GroffMenuItem.Click
        Dim chart As Object

        ' Exactly one of the three method menu items ends up checked, so the items behave like a
        ' radio group.
        SetToolStripMenuItemChecked(GetSlidingLotSizeMenuItem(Me), False)
        SetToolStripMenuItemChecked(GetGroffMenuItem(Me), True)
        SetToolStripMenuItemChecked(GetSilverMealMenuItem(Me), False)

        ' Each clear starts at 0 and covers Length elements, so every entry in both arrays is
        ' reset.
        ClearArrayRange(_rowHeights, 0, _rowHeights.Length)
        ClearArrayRange(_columnWidths, 0, _columnWidths.Length)

        _lastIndex = -1
        _currentPeriod = 0

        ' Both text boxes are re-enabled so the user can enter input again for the new method.
        SetControlEnabled(GetFirstTextBox(Me), True)
        SetControlEnabled(GetThirdTextBox(Me), True)

        _columnIndex = 0
        _clickCount = 0
        _zoomFactor = 0

        ' The first grid keeps two rows because the header text below is written into row 1; the
        ' second grid is cut to a single row.
        SetRowCount(GetGridRows2(GetFirstList(Me)), 2)
        SetRowCount(GetGridRows2(GetSecondList(Me)), 1)

        chart = GetChartView(Me)
        ' The old series are removed before the title is rebuilt. The title joins four localized
        ' texts with lookup values, and only the sixth element differs between the two method
        ' handlers.
        ClearChartSeries(CType(chart, C1.Win.Chart.FlexChart).Series)
        SetChartTitleContent(GetFlexChartHeader(chart), ConcatenateStrings(New String() {Localization.SharedState.TitleText1, CreateLookupValue(2248), Localization.SharedState.TitleText2, CreateLookupValue(2248), Localization.SharedState.TitleText3, CreateLookupValue(276698), Localization.SharedState.TitleText4}))

        ' Row 1, columns 0 to 3 hold this method's column headers. Column 2 gets the same value in
        ' both handlers.
        SetGridCellValue(GetFirstList(Me), 1, 0, ConcatenateTwoStrings(Localization.SharedState.HeaderText1, CreateLookupValue(276720)))
        SetGridCellValue(GetFirstList(Me), 1, 1, ConcatenateTwoStrings(Localization.SharedState.HeaderText2, CreateLookupValue(276728)))
        SetGridCellValue(GetFirstList(Me), 1, 2, CreateLookupValue(51028))
        SetGridCellValue(GetFirstList(Me), 1, 3, CreateLookupValue(258012))

        ' _clickCount was set to 0 above, so the formatted number here is 0 + 1 = 1.
        SetLabelText(GetPeriodLabel(Me), ConcatenateFourStrings(Localization.SharedState.PeriodCaption, CreateLookupValue(276646), FormatValue(_clickCount + 1, CreateLookupValue(2254)), CreateLookupValue(2656)))

        ' Reads a member of the row 1, columns 0 to 3 cell range through late binding, then sets a
        ' member on that result to AccentColor. This highlights exactly the header cells written
        ' above.
        LateSetMemberComplex(LateGetMember(GetGridCellRange(GetFirstList(Me), 1, 0, 1, 3), Nothing, CreateLookupValue(276656), New Object() {}, Nothing, Nothing, Nothing), Nothing, CreateLookupValue(276676), New Object() {Helpers.FlexGridHelpers.AccentColor}, Nothing, Nothing, False, True)
    End Sub

    ''' <summary>
    ''' Same reset as SelectGroffMethod. Change both together so the methods start from identical
    ''' state.
    ''' </summary>
    Private Sub SelectSilverMealMethod(sender As Object, e As EventArgs) Handles SilverMealMenuItem.Click
        Dim chart As Object

        SetToolStripMenuItemChecked(GetSlidingLotSizeMenuItem(Me), False)
        SetToolStripMenuItemChecked(GetGroffMenuItem(Me), False)
        SetToolStripMenuItemChecked(GetSilverMealMenuItem(Me), True)

        ClearArrayRange(_rowHeights, 0, _rowHeights.Length)
        ClearArrayRange(_columnWidths, 0, _columnWidths.Length)

        _lastIndex = -1
        _currentPeriod = 0

        SetControlEnabled(GetFirstTextBox(Me), True)
        SetControlEnabled(GetThirdTextBox(Me), True)

        _columnIndex = 0
        _clickCount = 0
        _zoomFactor = 0

        SetRowCount(GetGridRows2(GetFirstList(Me)), 2)
        SetRowCount(GetGridRows2(GetSecondList(Me)), 1)

        chart = GetChartView(Me)
        ClearChartSeries(CType(chart, C1.Win.Chart.FlexChart).Series)
        ' Differs from the other handler only in the sixth title element and in header columns 0,
        ' 1 and 3.
        SetChartTitleContent(GetFlexChartHeader(chart), ConcatenateStrings(New String() {Localization.SharedState.TitleText1, CreateLookupValue(2248), Localization.SharedState.TitleText2, CreateLookupValue(2248), Localization.SharedState.TitleText3, CreateLookupValue(276742), Localization.SharedState.TitleText4}))

        SetGridCellValue(GetFirstList(Me), 1, 0, CreateLookupValue(7742))
        SetGridCellValue(GetFirstList(Me), 1, 1, CreateLookupValue(276618))
        SetGridCellValue(GetFirstList(Me), 1, 2, CreateLookupValue(51028))
        SetGridCellValue(GetFirstList(Me), 1, 3, CreateLookupValue(276776))

        SetLabelText(GetPeriodLabel(Me), ConcatenateFourStrings(Localization.SharedState.PeriodCaption, CreateLookupValue(276646), FormatValue(_clickCount + 1, CreateLookupValue(2254)), CreateLookupValue(2656)))

        LateSetMemberComplex(LateGetMember(GetGridCellRange(GetFirstList(Me), 1, 0, 1, 3), Nothing, CreateLookupValue(276656), New Object() {}, Nothing, Nothing, Nothing), Nothing, CreateLookupValue(276676), New Object() {Helpers.FlexGridHelpers.AccentColor}, Nothing, Nothing, False, True)
    End Sub

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles ExitMenuItem.Click
        CloseForm(Me)
    End Sub

    Public Sub HilfeAufrufen()
        ' Builds the same help file path that OnHelpRequested uses when the helper reports ready.
        Dim strHelp As String = ConcatenateTwoStrings(Helpers.FlexGridHelpers.HelpFilePath, Helpers.FlexGridHelpers.ColorNames(24420))
        ShowControlHelp(Me, strHelp)
    End Sub

    Private Sub OnHelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        Dim strHelp As String

        ' When the helper is not ready, help opens by topic id through the navigator instead of
        ' the built file path.
        If Not Helpers.FlexGridHelpers.IsReady Then
            ShowControlHelpNavigator(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, CreateLookupValue(276802))
        Else
            strHelp = ConcatenateTwoStrings(Helpers.FlexGridHelpers.HelpFilePath, Helpers.FlexGridHelpers.ColorNames(24420))
            ShowControlHelp(Me, strHelp)
        End If
    End Sub

    Private Sub OnZoomKeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Dim c As Char
        Dim sO As Single
        Dim fG1 As C1.Win.C1FlexGrid.C1FlexGrid
        Dim fG2 As C1.Win.C1FlexGrid.C1FlexGrid
        Dim fG3 As C1.Win.C1FlexGrid.C1FlexGrid
        Dim fG4 As C1.Win.C1FlexGrid.C1FlexGrid

        ' Escape (character 27) is ignored. All keys are also ignored while showHelpHints is
        ' false.
        If GetKeyPressChar(e) = Chr(27) Then Exit Sub
        If Not Geometry.UiDefaults.showHelpHints Then Exit Sub

        c = GetKeyPressChar(e)
        Select Case c
            ' "+" or "#" enlarges both grids; "-" or "'" shrinks them. Each press multiplies or
            ' divides the size by 1.1, so the changes compound: 10 gives 11, then 12.1, and one
            ' shrink from 11 returns 10. Name, style and unit are kept.
            Case "+"c, "#"c
                fG1 = CType(GetFirstList(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                sO = GetFontSize(GetGridFont(fG1))
                sO = sO * 1.1
                SetGridFont(fG1, New Font(CStr(GetFontName(GetGridFont(fG1))), sO, GetFontStyle(GetGridFont(fG1)), GetFontUnit(GetGridFont(fG1))))
                ' Marking the key as handled stops the character from being processed further by
                ' the form.
                SetKeyPressHandled(e, True)
                fG1 = Nothing

                fG2 = CType(GetSecondList(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                sO = GetFontSize(GetGridFont(fG2))
                sO = sO * 1.1
                SetGridFont(fG2, New Font(CStr(GetFontName(GetGridFont(fG2))), sO, GetFontStyle(GetGridFont(fG2)), GetFontUnit(GetGridFont(fG2))))
                SetKeyPressHandled(e, True)
                fG2 = Nothing

                GetChartView(Me)
            Case "-"c, "'"c
                fG3 = CType(GetFirstList(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                sO = GetFontSize(GetGridFont(fG3))
                ' Dividing by the same 1.1 factor undoes one enlarging step, apart from rounding
                ' in the Single value.
                sO = sO / 1.1
                SetGridFont(fG3, New Font(CStr(GetFontName(GetGridFont(fG3))), sO, GetFontStyle(GetGridFont(fG3)), GetFontUnit(GetGridFont(fG3))))
                SetKeyPressHandled(e, True)
                fG3 = Nothing

                fG4 = CType(GetSecondList(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                sO = GetFontSize(GetGridFont(fG4))
                sO = sO / 1.1
                SetGridFont(fG4, New Font(CStr(GetFontName(GetGridFont(fG4))), sO, GetFontStyle(GetGridFont(fG4)), GetFontUnit(GetGridFont(fG4))))
                SetKeyPressHandled(e, True)
                fG4 = Nothing

                GetChartView(Me)
        End Select
    End Sub
End Class
End Namespace
