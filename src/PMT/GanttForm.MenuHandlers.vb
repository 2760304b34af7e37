' Handles the form's menu commands: switching between complete and stepwise runs, picking one of
' seven priority rules, and opening or saving XML files. The seven rule handlers act as a radio
' group whose choice is kept in _colorIndex. The open and save handlers share _filePath to prefill
' their dialogs. Both build the window title from Geometry.UiDefaults.EmptyValue, resource 2414
' and Geometry.UiDefaults.NullValue.
Namespace PMT
Partial Public Class GanttForm
    Inherits Form

    ''' <summary>
    ''' Clears every cell from row first and column last through the grid's final row and column.
    ''' Here last is a starting column, not an end. On a 5-row, 4-column grid, first=1 and last=2
    ''' blank rows 1 to 4 in columns 2 and 3. A start at or past the count clears nothing.
    ''' </summary>
    Private Sub ClearGridRange(grd As C1.Win.C1FlexGrid.C1FlexGrid, first As Integer, last As Integer)
        For r = first To GetRowCount(GetRows(grd)) - 1
            For c = last To GetColumnCount(GetColumns(grd)) - 1
                SetCellValue(grd, r, c, "")
            Next
        Next
    End Sub

    ''' <summary>
    ''' Complete mode checks its own item and unchecks the stepwise one. Button1 is shown and
    ''' enabled, and the Next button is hidden.
    ''' </summary>
    Private Sub OnCompleteClick(ByVal sender As Object, ByVal e As System.EventArgs)
        SetMenuItemChecked(GetVollstMenuItem(Me), True)
        SetMenuItemChecked(GetSchrittweiseMenuItem(Me), False)
        SetControlVisible(GetButton1(Me), True)
        SetControlEnabled(GetButton1(Me), True)
        SetControlVisible(GetNextButton(Me), False)
    End Sub

    ''' <summary>
    ''' Stepwise mode puts the shared step text on the label and also appends it to resource 5418
    ''' for Button1's caption. The Next button is made visible but starts disabled.
    ''' </summary>
    Private Sub OnStepwiseClick(ByVal sender As Object, ByVal e As System.EventArgs)
        SetMenuItemChecked(GetVollstMenuItem(Me), False)
        SetMenuItemChecked(GetSchrittweiseMenuItem(Me), True)
        SetLabelText(GetNextLabel(Me), Localization.SharedState.StepLabelText)
        SetButtonBaseText(GetButton1(Me), ConcatStrings(GetResourceObject(5418), Localization.SharedState.StepLabelText))
        SetControlEnabled(GetButton1(Me), True)
        SetControlVisible(GetButton1(Me), True)
        SetControlVisible(GetNextButton(Me), True)
        SetControlEnabled(GetNextButton(Me), False)
    End Sub

    ''' <summary>
    ''' Each Next click makes one call to PSSInteraktiv.
    ''' </summary>
    Private Sub OnNextClick(ByVal sender As Object, ByVal e As System.EventArgs)
        PSSInteraktiv()
    End Sub

    ''' <summary>
    ''' Each of the seven rule handlers checks its own item and unchecks the other six. It then sets
    ''' _colorIndex to the rule's place in this order: shortest time 1, longest time 2, direct
    ''' successors 3, total buffer 4, capacity demand 5, position value 6, total successors 7. A new
    ''' rule must be unchecked in every handler.
    ''' </summary>
    Private Sub OnShortestOperationTimeClick(ByVal sender As Object, ByVal e As System.EventArgs)
        SetMenuItemChecked(GetKuerzesteOperationszeitMenuItem(Me), True)
        SetMenuItemChecked(GetLaengsteOperationszeitMenuItem(Me), False)
        SetMenuItemChecked(GetAnzahlDirekterNachfolgerMenuItem(Me), False)
        SetMenuItemChecked(GetTotalBufferTimeMenuItem(Me), False)
        SetMenuItemChecked(GetCapacityDemandMenuItem(Me), False)
        SetMenuItemChecked(GetPositionValueMenuItem(Me), False)
        SetMenuItemChecked(GetTotalSuccessorCountMenuItem(Me), False)
        _colorIndex = 1
    End Sub

    Private Sub OnLongestOperationTimeClick(ByVal sender As Object, ByVal e As System.EventArgs)
        SetMenuItemChecked(GetKuerzesteOperationszeitMenuItem(Me), False)
        SetMenuItemChecked(GetLaengsteOperationszeitMenuItem(Me), True)
        SetMenuItemChecked(GetAnzahlDirekterNachfolgerMenuItem(Me), False)
        SetMenuItemChecked(GetTotalBufferTimeMenuItem(Me), False)
        SetMenuItemChecked(GetCapacityDemandMenuItem(Me), False)
        SetMenuItemChecked(GetPositionValueMenuItem(Me), False)
        SetMenuItemChecked(GetTotalSuccessorCountMenuItem(Me), False)
        _colorIndex = 2
    End Sub

    Private Sub OnDirectSuccessorCountClick(ByVal sender As Object, ByVal e As System.EventArgs)
        SetMenuItemChecked(GetKuerzesteOperationszeitMenuItem(Me), False)
        SetMenuItemChecked(GetLaengsteOperationszeitMenuItem(Me), False)
        SetMenuItemChecked(GetAnzahlDirekterNachfolgerMenuItem(Me), True)
        SetMenuItemChecked(GetTotalBufferTimeMenuItem(Me), False)
        SetMenuItemChecked(GetCapacityDemandMenuItem(Me), False)
        SetMenuItemChecked(GetPositionValueMenuItem(Me), False)
        SetMenuItemChecked(GetTotalSuccessorCountMenuItem(Me), False)
        _colorIndex = 3
    End Sub

    Private Sub OnTotalBufferTimeClick(ByVal sender As Object, ByVal e As System.EventArgs)
        SetMenuItemChecked(GetKuerzesteOperationszeitMenuItem(Me), False)
        SetMenuItemChecked(GetLaengsteOperationszeitMenuItem(Me), False)
        SetMenuItemChecked(GetAnzahlDirekterNachfolgerMenuItem(Me), False)
        SetMenuItemChecked(GetTotalBufferTimeMenuItem(Me), True)
        SetMenuItemChecked(GetCapacityDemandMenuItem(Me), False)
        SetMenuItemChecked(GetPositionValueMenuItem(Me), False)
        SetMenuItemChecked(GetTotalSuccessorCountMenuItem(Me), False)
        _colorIndex = 4
    End Sub

    Private Sub OnCapacityDemandClick(ByVal sender As Object, ByVal e As System.EventArgs)
        SetMenuItemChecked(GetKuerzesteOperationszeitMenuItem(Me), False)
        SetMenuItemChecked(GetLaengsteOperationszeitMenuItem(Me), False)
        SetMenuItemChecked(GetAnzahlDirekterNachfolgerMenuItem(Me), False)
        SetMenuItemChecked(GetTotalBufferTimeMenuItem(Me), False)
        SetMenuItemChecked(GetCapacityDemandMenuItem(Me), True)
        SetMenuItemChecked(GetPositionValueMenuItem(Me), False)
        SetMenuItemChecked(GetTotalSuccessorCountMenuItem(Me), False)
        _colorIndex = 5
    End Sub

    Private Sub OnPositionValueClick(ByVal sender As Object, ByVal e As System.EventArgs)
        SetMenuItemChecked(GetKuerzesteOperationszeitMenuItem(Me), False)
        SetMenuItemChecked(GetLaengsteOperationszeitMenuItem(Me), False)
        SetMenuItemChecked(GetAnzahlDirekterNachfolgerMenuItem(Me), False)
        SetMenuItemChecked(GetTotalBufferTimeMenuItem(Me), False)
        SetMenuItemChecked(GetCapacityDemandMenuItem(Me), False)
        SetMenuItemChecked(GetPositionValueMenuItem(Me), True)
        SetMenuItemChecked(GetTotalSuccessorCountMenuItem(Me), False)
        _colorIndex = 6
    End Sub

    Private Sub OnTotalSuccessorCountClick(ByVal sender As Object, ByVal e As System.EventArgs)
        SetMenuItemChecked(GetKuerzesteOperationszeitMenuItem(Me), False)
        SetMenuItemChecked(GetLaengsteOperationszeitMenuItem(Me), False)
        SetMenuItemChecked(GetAnzahlDirekterNachfolgerMenuItem(Me), False)
        SetMenuItemChecked(GetTotalBufferTimeMenuItem(Me), False)
        SetMenuItemChecked(GetCapacityDemandMenuItem(Me), False)
        SetMenuItemChecked(GetPositionValueMenuItem(Me), False)
        SetMenuItemChecked(GetTotalSuccessorCountMenuItem(Me), True)
        _colorIndex = 7
    End Sub

    ''' <summary>
    ''' The grids, the Gantt chart and its visibility are reset before the dialog opens. A cancelled
    ''' dialog therefore still leaves them cleared.
    ''' </summary>
    Private Sub OnOpenFileClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ClearGrid(GetGlsys(Me))
        ClearGrid(GetErgeb(Me))
        ResetGantt(GetPomGanttChart(Me))
        RefreshGantt(GetPomGanttChart(Me))
        SetControlVisible(GetPomGanttChart(Me), False)
        Dim od As OpenFileDialog = CType(GetOpenFileDialog(Me), OpenFileDialog)
        SetDialogDefaultExt(od, GetResourceObject(25320))
        SetFilter(od, GetResourceObject(181156))
        SetTitle(od, Localization.SharedState.FileFilter)
        ' With no remembered path, the dialog offers the file name from resource 181224. Otherwise
        ' it offers the last opened path.
        If CompareStrings(_filePath, "", False) = 0 Then
            SetDialogFileName(od, GetResourceObject(181224))
        Else
            SetDialogFileName(od, _filePath)
        End If
        ' Only an OK result updates _filePath and loads the file. On cancel the previous path
        ' stays.
        If ShowDialog4(od, Me) = System.Windows.Forms.DialogResult.OK Then
            Dim filename As String = DirectCast(GetDialogFileName(od), String)
            _filePath = filename
            Me.OpenXMLFile(filename)
        End If
        ' List2 is emptied whatever the dialog result was.
        SetRowCount(GetRows(GetList2(Me)), 0)
        ' The title always shows _filePath. After a cancel it names the previously opened file,
        ' even though the grids were cleared.
        Geometry.UiDefaults.NullValue = _filePath
        SetFormText(Me, ConcatThree(Geometry.UiDefaults.EmptyValue, GetResourceObject(2414), Geometry.UiDefaults.NullValue))
    End Sub

    Private Sub OnSaveFileClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim od As SaveFileDialog = CType(GetSaveFileDialog(Me), SaveFileDialog)
        SetDialogDefaultExt(od, GetResourceObject(25320))
        SetFilter(od, GetResourceObject(181248))
        SetTitle(od, Localization.SharedState.XmlFilter)
        ' Like the open dialog, this one is prefilled with _filePath. With no remembered path it
        ' starts with an empty name instead of a resource default.
        If CompareStrings(_filePath, "", False) = 0 Then
            SetDialogFileName(od, "")
        Else
            SetDialogFileName(od, _filePath)
        End If
        If ShowDialog4(od, Me) = System.Windows.Forms.DialogResult.OK Then
            Dim filename As String = DirectCast(GetDialogFileName(od), String)
            ' Geometry.UiDefaults.MaxIndex takes the current RowCount before SaveXMLFile runs.
            Geometry.UiDefaults.MaxIndex = RowCount
            Me.SaveXMLFile(filename)
            ' Only the title's path is updated here, while _filePath is not. The next open or save
            ' dialog still offers the path last opened, not the one just saved.
            Geometry.UiDefaults.NullValue = filename
            SetFormText(Me, ConcatThree(Geometry.UiDefaults.EmptyValue, GetResourceObject(2414), Geometry.UiDefaults.NullValue))
        End If
    End Sub

End Class
End Namespace
