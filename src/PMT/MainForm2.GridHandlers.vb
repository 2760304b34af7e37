' Handles input, layout and context-menu events for the form's grids. Keystrokes in the system
' grid's editor are filtered, and values committed through glsys's ValidateEdit are parsed and
' stored, by column, into per-row arrays before InitializeGridLayout runs. The count typed into
' NPbox sets _columnCount, and both the edit handler and the ergeb summary handler use it as the
' upper row bound. Resizing the form or moving the sizer splitter spreads the grid widths across
' their columns. The print, save and copy menu items act on whichever control opened the context
' menu.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class MainForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears any earlier error, then rejects a keystroke unless it is a digit, a control key, or
    ''' the Geometry.UiDefaults.DefaultValue character when the editor text does not yet contain it.
    ''' That character is therefore accepted once per value: after "12" it is accepted, and a second
    ''' press is rejected. A rejected key shows the OkOnly2 error and is marked handled so the
    ''' editor never receives it.
    ''' </summary>
    Public Sub NumeinFG(ByVal sender As Object, ByVal e As KeyPressEditEventArgs)
        SetControlError(GetErrorProvider(Me), GetGridEditor(GetSystemGrid(Me)), "")
        ' VB's And binds tighter than Or, so the substring test only limits the DefaultValue
        ' character and never affects digits or control keys.
        If Not (IsDigitChar(GetKeyPressChar(e)) Or IsControlChar(GetKeyPressChar(e)) Or CompareStrings(CharToText(GetKeyPressChar(e)), Geometry.UiDefaults.DefaultValue, False) = 0 And FindSubstringIndex(GetEditorText(GetGridEditor(GetSystemGrid(Me))), Geometry.UiDefaults.DefaultValue) = -1) Then
            SetControlError(GetErrorProvider(Me), GetGridEditor(GetSystemGrid(Me)), Localization.SharedState.OkOnly2)
            SetKeyPressHandled(e, True)
        End If
    End Sub


    ''' <summary>
    ''' Gives each column of the system and result grids an equal, rounded share of the grid's
    ''' client width. For example, a width of 500 over 3 columns gives 166.67, which rounds to 167
    ''' per column. A grid with no columns gets last index -1, so its loop never runs and no
    ''' division by zero happens. The sender and e arguments are never read, which lets
    ''' OnSplitterMoved call this with Nothing.
    ''' </summary>
    Private Sub AutoSizeColumns(sender As Object, e As EventArgs) Handles Me.Resize
        Dim col_count As Integer
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid
        Dim last_col As Integer
        Dim grid2 As C1.Win.C1FlexGrid.C1FlexGrid
        Dim last_col2 As Integer
        Dim grid3 As C1.Win.C1FlexGrid.C1FlexGrid

        grid = CType(GetSystemGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        last_col = GetColumnCount(GetGridColumns(grid)) - 1

        For col_count = 0 To last_col
            SetColumnWidth(GetGridColumn(GetGridColumns(grid), col_count), CInt(RoundValue(GetControlClientSize(grid).Width / GetColumnCount(GetGridColumns(grid)))))
        Next

        grid = Nothing


        grid2 = CType(GetResultGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        last_col2 = GetColumnCount(GetGridColumns(grid2)) - 1

        For col_count = 0 To last_col2
            SetColumnWidth(GetGridColumn(GetGridColumns(grid2), col_count), CInt(RoundValue(GetControlClientSize(grid2).Width / GetColumnCount(GetGridColumns(grid2)))))
        Next

        grid2 = Nothing


        grid3 = CType(GetProductGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        ' The product grid is cut back to one column on every resize, and that column takes the
        ' full client width.
        SetGridColumnCount(GetGridColumns(grid3), 1)
        SetColumnWidth(GetGridColumn(GetGridColumns(grid3), 0), GetControlClientSize(grid3).Width)
        grid3 = Nothing

    End Sub

    ''' <summary>
    ''' Moving the splitter changes the grids' sizes without raising the form's Resize event, so the
    ''' widths are recomputed here.
    ''' </summary>
    Private Sub OnSplitterMoved(sender As Object, e As C1.Win.C1Sizer.C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
        AutoSizeColumns(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Before a cell in rows 1.._columnCount and columns 1-4 is edited, adds two items to Combo1: a
    ''' row label and a line that shows the operands and the formatted result for that column. The
    ''' combo is not cleared in this method.
    ''' </summary>
    Private Sub RefreshRowSummary(sender As Object, e As RowColEventArgs) Handles ergeb.BeforeEdit

        Dim RowL As String
        Dim row_count As Integer
        Dim col As Integer

        row_count = GetEventRow(e)
        col = GetEventColumn(e)

        ' No summary is built while _denominator is zero.
        If _denominator = 0 Then Exit Sub
        If row_count < 1 Or row_count > _columnCount Then Exit Sub
        If col < 1 Or col > 4 Then Exit Sub

        Select Case col
            Case 1
                RowL = CStr(ConcatStrings(BoxValue(123532), FormatValue(row_count, BoxValue(2254))))
                AddComboItem(GetComboItems(GetCombo1(Me)), RowL)
                RowL = CStr(ConcatStrings(New String() {
                    CStr(FormatValue(_floatSeriesOne(row_count), BoxValue(31726))),
                    CStr(BoxValue(7656)),
                    CStr(FormatValue(_divisorValues(row_count), BoxValue(31726))),
                    CStr(BoxValue(44742)),
                    CStr(FormatValue(_floatSeriesOne(row_count) / _divisorValues(row_count), BoxValue(31726)))}))
                AddComboItem(GetComboItems(GetCombo1(Me)), RowL)

            Case 2
                RowL = CStr(ConcatStrings(BoxValue(123578), FormatValue(row_count, BoxValue(2254))))
                AddComboItem(GetComboItems(GetCombo1(Me)), RowL)
                RowL = CStr(ConcatStrings(New String() {
                    CStr(FormatValue(_baseValues2(row_count), BoxValue(31726))),
                    CStr(BoxValue(50796)),
                    CStr(FormatValue(_divisorValues(row_count), BoxValue(31726))),
                    CStr(BoxValue(7656)),
                    CStr(FormatValue(_baseValues(row_count), BoxValue(31726)))}))
                ' Division binds before addition, so this is _baseValues2 + (_divisorValues /
                ' _baseValues): 2 + 6/3 = 4.
                RowL = CStr(ConcatThreeStrings(RowL, BoxValue(44742), FormatValue(_baseValues2(row_count) + _divisorValues(row_count) / _baseValues(row_count), BoxValue(31726))))
                AddComboItem(GetComboItems(GetCombo1(Me)), RowL)

            Case 3
                RowL = CStr(ConcatStrings(BoxValue(123632), FormatValue(row_count, BoxValue(2254))))
                AddComboItem(GetComboItems(GetCombo1(Me)), RowL)
                RowL = CStr(ConcatStrings(New String() {
                    CStr(FormatValue(_baseValues(row_count), BoxValue(31726))),
                    CStr(BoxValue(123686)),
                    CStr(FormatValue(_baseValues2(row_count), BoxValue(31726))),
                    CStr(BoxValue(5354)),
                    CStr(FormatValue(_baseValues(row_count), BoxValue(31726))),
                    CStr(BoxValue(50796)),
                    CStr(FormatValue(_divisorValues(row_count), BoxValue(31726))),
                    CStr(BoxValue(5740))}))
                ' Computes b / (b2 * b + d). For example, with b=2, b2=3 and d=4 this gives 2 / (6
                ' + 4) = 0.2.
                RowL = CStr(ConcatThreeStrings(RowL, BoxValue(44742), FormatValue(_baseValues(row_count) / (_baseValues2(row_count) * _baseValues(row_count) + _divisorValues(row_count)), BoxValue(31726))))
                AddComboItem(GetComboItems(GetCombo1(Me)), RowL)

            Case 4
                RowL = CStr(ConcatStrings(BoxValue(123694), FormatValue(row_count, BoxValue(2254))))
                AddComboItem(GetComboItems(GetCombo1(Me)), RowL)
                RowL = CStr(ConcatThreeStrings(FormatValue(_floatSeriesTwo(row_count), BoxValue(31726)), BoxValue(7656), FormatValue(_offsetX, BoxValue(31726))))
                ' The result shown for column 4 is read from _floatSeriesNine and is not computed
                ' from the operands displayed here.
                RowL = CStr(ConcatThreeStrings(RowL, BoxValue(44742), FormatValue(_floatSeriesNine(row_count), BoxValue(31726))))
                AddComboItem(GetComboItems(GetCombo1(Me)), RowL)
        End Select

        SetComboSelectedIndex(GetCombo1(Me), 0)

    End Sub

    ''' <summary>
    ''' When NPbox loses focus, its text becomes _columnCount. Only a count in the range 2-10
    ''' rebuilds the layout; lower or higher values go to the limit helpers instead.
    ''' </summary>
    Private Sub ConfigureGridLimits(ByVal sender As Object, ByVal e As EventArgs) Handles NPbox.LostFocus
        _columnCount = ConvertToInteger(GetTextBoxText(GetNPbox(Me)))

        If _columnCount < 2 Then
            LimitInputToMinimum(GetNPbox(Me), 2, BoxValue(2334))
        ElseIf _columnCount > 10 Then
            LimitInputToMaximum(GetNPbox(Me), 10, BoxValue(2334))
        Else
            InitializeGridLayout()
        End If
    End Sub

    ''' <summary>
    ''' Handles a committed system-grid edit in rows up to _columnCount and in column 1 or higher.
    ''' Text that cannot be parsed shows the error, clears the editor and cancels the edit. A
    ''' negative number is neither stored nor flagged. A column above 4 matches no array but still
    ''' triggers the layout rebuild.
    ''' </summary>
    Private Sub ValidateCellEdit(ByVal sender As Object, ByVal e As ValidateEditEventArgs) Handles glsys.ValidateEdit
        Dim row As Integer
        Dim col As Integer

        row = GetValidateRow(e)
        col = GetValidateColumn(e)

        If row <= _columnCount And col > 0 Then
            SetControlError(GetErrorProvider(Me), GetSystemGrid(Me), "")
            Try
                Dim value As Single = ParseFloatText(GetEditorText(GetGridEditor(GetSystemGrid(Me))))
                If value >= 0 Then
                    Select Case col
                        Case 1
                            _floatSeriesOne(row) = value
                        Case 2
                            _baseValues(row) = value
                        Case 3
                            _baseValues2(row) = value
                        Case 4
                            _divisorValues(row) = value
                    End Select
                    ' Runs only after the new value has been written to its array.
                    InitializeGridLayout()
                    SetButtonBaseText(GetButton1(Me), BoxValue(122574))
                End If
            Catch ex As Exception
                SetControlError(GetErrorProvider(Me), GetSystemGrid(Me), Localization.SharedState.OkOnly2)
                SetControlText(GetGridEditor(GetSystemGrid(Me)), "")
                SetValidateCancel(e, True)
            End Try
        Else
            ' Edits outside the accepted rows and columns are wiped instead of being validated.
            SetControlText(GetGridEditor(GetSystemGrid(Me)), "")
        End If
    End Sub

    Private Sub OnPrintClick(ByVal sender As Object, ByVal e As EventArgs) Handles DruckenToolStripMenuItem.Click
        ' The cast assumes the control that opened the menu is a flex grid; any other control
        ' makes CType throw.
        StyleGridControl(CType(GetContextSourceControl(GetContextMenuStrip1(Me)), C1.Win.C1FlexGrid.C1FlexGrid), BoxValue(2540))
    End Sub

    Private Sub OnExcelSaveClick(ByVal sender As Object, ByVal e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        LinkGridControl(CType(GetContextSourceControl(GetContextMenuStrip1(Me)), C1.Win.C1FlexGrid.C1FlexGrid), BoxValue(2540))
    End Sub

    ''' <summary>
    ''' Matches the menu's source control by name against three names to pick the grid whose size is
    ''' passed on. If no name matches, rowCount and colCount keep their default of 0 and are passed
    ''' as they are.
    ''' </summary>
    Private Sub OnCopyClick(ByVal sender As Object, ByVal e As EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer

        If CompareStrings(GetControlName(GetContextSourceControl(GetContextMenuStrip1(Me))), BoxValue(32454), False) = 0 Then
            rowCount = GetRowCount(GetGridRows(GetProductGrid(Me)))
            colCount = GetColumnCount(GetGridColumns(GetProductGrid(Me)))
        ElseIf CompareStrings(GetControlName(GetContextSourceControl(GetContextMenuStrip1(Me))), BoxValue(1318), False) = 0 Then
            rowCount = GetRowCount(GetGridRows(GetSystemGrid(Me)))
            colCount = GetColumnCount(GetGridColumns(GetSystemGrid(Me)))
        ElseIf CompareStrings(GetControlName(GetContextSourceControl(GetContextMenuStrip1(Me))), BoxValue(4756), False) = 0 Then
            rowCount = GetRowCount(GetGridRows(GetResultGrid(Me)))
            colCount = GetColumnCount(GetGridColumns(GetResultGrid(Me)))
        End If

        ApplyGridRowSetting(CType(GetContextSourceControl(GetContextMenuStrip1(Me)), C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
    End Sub

End Class
End Namespace
