' Two routines of the main form: one picks a file through an open dialog, hands it to OpenXMLFile
' and resets grids and input boxes for a new calculation; the other fills the shared
' Geometry.UiDefaults arrays with a fixed eight-item example and shows its factors in the global
' system grid. The two share the Geometry.UiDefaults arrays and _maxIndex with the rest of the
' class. Both end by calling ResetGrid with the shared grid name, so the displayed grid is rebuilt
' after the data changes.
Namespace PMT
    Partial Public Class flabgl
        Inherits Form

        Private Sub OpenFileClick(sender As Object, e As EventArgs) Handles ÖffnenToolStripMenuItem.Click
            Dim fileName As String
            Dim dialog As OpenFileDialog

            dialog = GetOpenFileDialog(Me)
            SetFileDialogDefaultExt(dialog, GetLookupItem(25320))
            SetFileDialogFilter(dialog, GetLookupItem(60952))
            SetDialogTitle(dialog, Localization.SharedState.FileFilter)

            ' With no remembered path, the dialog preselects a default name from the lookup table;
            ' otherwise it preselects the last file chosen.
            If CompareStrings(_defaultFileName, "", False) = 0 Then
                SetDialogFileName(dialog, GetLookupItem(61024))
            Else
                SetDialogFileName(dialog, _defaultFileName)
            End If

            ' Cancelling leaves the path, title and grids untouched.
            If ShowDialogOwned(dialog, Me) <> DialogResult.OK Then
                Return
            End If

            fileName = GetDialogFileName(dialog)
            ' The chosen path is remembered for the next open and shown in the window title after
            ' the base title text.
            _defaultFileName = fileName
            Geometry.UiDefaults.CurrentFilePath = fileName
            SetFormText(Me, ConcatThreeStrings(Geometry.UiDefaults.TitleText, GetLookupItem(2414), Geometry.UiDefaults.CurrentFilePath))

            ' The flag is cleared first so that only OpenXMLFile can set it; if it comes back
            ' True, a critical message is shown and the reset below is skipped.
            _fileLoaded = False
            OpenXMLFile(fileName)

            If _fileLoaded Then
                ShowMessageBox(GetLookupItem(61050), MsgBoxStyle.Critical, GetFormText(Me))
                Return
            End If

            ShowValues = -1
            ' Protocol and output grids are cut to one row and the input grid to two, dropping
            ' rows from any earlier calculation.
            SetGridRowCount(GetRows(GetProtocolGrid(Me)), 1)
            SetGridRowCount(GetRows(GetOutputGrid(Me)), 1)
            SetGridRowCount(GetRows(GetInputGrid(Me)), 2)

            ' The four input boxes are enabled so the loaded data can be calculated.
            SetControlEnabled(GetQuantityBox(Me), True)
            SetControlEnabled(GetCycleTimeBox(Me), True)
            SetControlEnabled(GetTimeBox(Me), True)
            SetControlEnabled(GetNpBox(Me), True)

            SetButtonText(GetPrimaryButton(Me), ConcatStrings(GetLookupItem(5418), Localization.SharedState.CalculateCaption))

            ' Focus goes to the cycle-time box with its text selected, so typing replaces the
            ' value at once.
            FocusControl(GetCycleTimeBox(Me))
            SelectAllText(GetCycleTimeBox(Me))

            ResetGrid(Localization.SharedState.GridName)
            ' The layout handler is called directly with empty sender and arguments after the grid
            ' reset.
            BuildGridLayout(Nothing, Nothing)
        End Sub

        Public Sub beispiel(index As Integer)
            Dim i As Integer

            ' The shared MaxIndex and the form's _maxIndex are both set to 8; every loop below
            ' runs over items 1 to 8.
            Geometry.UiDefaults.MaxIndex = 8
            _maxIndex = 8

            ' Entries 9 and 10 are written too, but the loops below read only 1 to 8.
            Geometry.UiDefaults.Factors(1) = 5.0F
            Geometry.UiDefaults.Factors(2) = 3.0F
            Geometry.UiDefaults.Factors(3) = 4.0F
            Geometry.UiDefaults.Factors(4) = 6.0F
            Geometry.UiDefaults.Factors(5) = 8.0F
            Geometry.UiDefaults.Factors(6) = 3.0F
            Geometry.UiDefaults.Factors(7) = 8.0F
            Geometry.UiDefaults.Factors(8) = 5.0F
            Geometry.UiDefaults.Factors(9) = 6.0F
            Geometry.UiDefaults.Factors(10) = 5.0F

            ' Each item's factor is also copied into column 1 of Offsets.
            For i = 1 To _maxIndex
                SetSingleArrayItem(Geometry.UiDefaults.Offsets, i, 1, Geometry.UiDefaults.Factors(i))
            Next

            ' Each block links a predecessor to an item: Durations(item) is raised and the
            ' predecessor is stored in LinkTargets at that count, while ChildCounts(predecessor)
            ' is raised and the item is stored in Ranks at that count. Item 1 keeps Durations 0
            ' and ends with ChildCounts 3 and Ranks 2, 3, 4.
            Geometry.UiDefaults.Durations(1) = 0
            Geometry.UiDefaults.Durations(2) = 1
            SetArrayItem(Geometry.UiDefaults.LinkTargets, 2, Geometry.UiDefaults.Durations(2), 1)
            Geometry.UiDefaults.ChildCounts(1) = 1
            SetArrayItem(Geometry.UiDefaults.Ranks, 1, Geometry.UiDefaults.ChildCounts(1), 2)

            Geometry.UiDefaults.Durations(3) = 1
            SetArrayItem(Geometry.UiDefaults.LinkTargets, 3, Geometry.UiDefaults.Durations(3), 1)
            Geometry.UiDefaults.ChildCounts(1) = 2
            SetArrayItem(Geometry.UiDefaults.Ranks, 1, Geometry.UiDefaults.ChildCounts(1), 3)

            Geometry.UiDefaults.Durations(4) = 1
            SetArrayItem(Geometry.UiDefaults.LinkTargets, 4, Geometry.UiDefaults.Durations(4), 1)
            Geometry.UiDefaults.ChildCounts(1) = 3
            SetArrayItem(Geometry.UiDefaults.Ranks, 1, Geometry.UiDefaults.ChildCounts(1), 4)

            Geometry.UiDefaults.Durations(5) = 1
            SetArrayItem(Geometry.UiDefaults.LinkTargets, 5, Geometry.UiDefaults.Durations(5), 2)
            Geometry.UiDefaults.ChildCounts(2) = 1
            SetArrayItem(Geometry.UiDefaults.Ranks, 2, Geometry.UiDefaults.ChildCounts(2), 5)

            Geometry.UiDefaults.Durations(6) = 1
            SetArrayItem(Geometry.UiDefaults.LinkTargets, 6, Geometry.UiDefaults.Durations(6), 2)
            Geometry.UiDefaults.ChildCounts(2) = 2
            SetArrayItem(Geometry.UiDefaults.Ranks, 2, Geometry.UiDefaults.ChildCounts(2), 6)

            ' Item 6 gets its second predecessor, 3, so the count must already be 1 from the block
            ' above.
            Geometry.UiDefaults.Durations(6) = 2
            SetArrayItem(Geometry.UiDefaults.LinkTargets, 6, Geometry.UiDefaults.Durations(6), 3)
            Geometry.UiDefaults.ChildCounts(3) = 1
            SetArrayItem(Geometry.UiDefaults.Ranks, 3, Geometry.UiDefaults.ChildCounts(3), 6)

            Geometry.UiDefaults.Durations(7) = 1
            SetArrayItem(Geometry.UiDefaults.LinkTargets, 7, Geometry.UiDefaults.Durations(7), 4)
            Geometry.UiDefaults.ChildCounts(4) = 1
            SetArrayItem(Geometry.UiDefaults.Ranks, 4, Geometry.UiDefaults.ChildCounts(4), 7)

            ' Item 8 collects predecessors 5, 6 and 7 over three blocks, so Durations(8) ends at
            ' 3.
            Geometry.UiDefaults.Durations(8) = 1
            SetArrayItem(Geometry.UiDefaults.LinkTargets, 8, Geometry.UiDefaults.Durations(8), 5)
            Geometry.UiDefaults.ChildCounts(5) = 1
            SetArrayItem(Geometry.UiDefaults.Ranks, 5, Geometry.UiDefaults.ChildCounts(5), 8)

            Geometry.UiDefaults.Durations(8) = 2
            SetArrayItem(Geometry.UiDefaults.LinkTargets, 8, Geometry.UiDefaults.Durations(8), 6)
            Geometry.UiDefaults.ChildCounts(6) = 1
            SetArrayItem(Geometry.UiDefaults.Ranks, 6, Geometry.UiDefaults.ChildCounts(6), 8)

            Geometry.UiDefaults.Durations(8) = 3
            SetArrayItem(Geometry.UiDefaults.LinkTargets, 8, Geometry.UiDefaults.Durations(8), 7)
            Geometry.UiDefaults.ChildCounts(7) = 1
            SetArrayItem(Geometry.UiDefaults.Ranks, 7, Geometry.UiDefaults.ChildCounts(7), 8)

            ' Priorities takes each item's predecessor count: 0, 1, 1, 1, 1, 2, 1, 3 for items 1
            ' to 8.
            For i = 1 To _maxIndex
                Priorities(i) = Geometry.UiDefaults.Durations(i)
            Next

            ' Two columns per item are filled: column 1 for items 1 to 8 here, column 2 from the
            ' next group on.
            SetArrayItem(Geometry.UiDefaults.Sizes, 1, 1, 100)
            SetArrayItem(Geometry.UiDefaults.Sizes, 2, 1, 300)
            SetArrayItem(Geometry.UiDefaults.Sizes, 3, 1, 300)
            SetArrayItem(Geometry.UiDefaults.Sizes, 4, 1, 300)
            SetArrayItem(Geometry.UiDefaults.Sizes, 5, 1, 500)
            SetArrayItem(Geometry.UiDefaults.Sizes, 6, 1, 500)
            SetArrayItem(Geometry.UiDefaults.Sizes, 7, 1, 500)
            SetArrayItem(Geometry.UiDefaults.Sizes, 8, 1, 700)
            SetArrayItem(Geometry.UiDefaults.Sizes, 1, 2, 150)
            SetArrayItem(Geometry.UiDefaults.Sizes, 2, 2, 50)
            SetArrayItem(Geometry.UiDefaults.Sizes, 3, 2, 150)
            SetArrayItem(Geometry.UiDefaults.Sizes, 4, 2, 250)
            SetArrayItem(Geometry.UiDefaults.Sizes, 5, 2, 50)
            SetArrayItem(Geometry.UiDefaults.Sizes, 6, 2, 150)
            SetArrayItem(Geometry.UiDefaults.Sizes, 7, 2, 250)
            SetArrayItem(Geometry.UiDefaults.Sizes, 8, 2, 150)

            SetMenuItemChecked(GetRangwertMenuItem(Me), True)

            ' The factors are written into column 1 of the global system grid, one row per item.
            For i = 1 To _maxIndex
                SetGridCellValue(GetGlobalSystemGrid(Me), i, 1, FormatValue(Geometry.UiDefaults.Factors(i), ""))
            Next

            ResetGrid(Localization.SharedState.GridName)
        End Sub
    End Class
End Namespace
