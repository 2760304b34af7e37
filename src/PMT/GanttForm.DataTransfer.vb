' Moves network-plan data between the form and the shared UiDefaults state. DatenUebernahme reads
' per-row offsets, fill values and the link table from UiDefaults into the form's arrays and
' rebuilds the two grids. OnNetworkPlanClick hands the form's state out through DatenUebergabe and
' shows the host editor as an owned dialog. It then rebuilds the result headers and labels and
' pulls the data back in. The remaining handlers clean up on close and open help.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer
Imports Lassalle.Flow
Imports C1.Win.C1TileControl
Imports C1.Win.C1FlexGrid.ImportExport
Imports Geometry
Imports Localization
Imports Helpers
Namespace PMT
Partial Public Class GanttForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each grid gets RowCount + 1 rows because row 0 holds headers and data starts at row 1, so a
    ''' MaxIndex of 5 fills rows 1 to 5.
    ''' </summary>
    Public Sub DatenUebernahme()


        Dim i As Integer
        Dim x, y As Integer
        Dim Ranges As C1.Win.C1FlexGrid.CellRange


        ' Fewer than two entries is reported as an error, and MaxIndex is forced to 1 so the grids
        ' keep one data row.
        If UiDefaults.MaxIndex < 2 Then
            ShowMessage(ConcatStrings(SharedState.ErrorPrefix, GetResourceObject(28152)), MsgBoxStyle.Critical, GetFormText(Me))
            UiDefaults.MaxIndex = 1
        End If
        RowCount = UiDefaults.MaxIndex

        For x = 1 To RowCount
            UiDefaults.Factors(x) = UiDefaults.Offsets(x, 1)
            ' The level is the second offset column rounded and converted to Integer; columns 1
            ' and 3 are copied unchanged.
            Levels(x) = CInt(RoundValue(UiDefaults.Offsets(x, 2)))
            RawValues(x) = UiDefaults.Offsets(x, 3)
        Next

        _activityCount = UiDefaults.NodeCount
        For x = 1 To _activityCount
            FillRatios(x) = ToSingleValue(UiDefaults.FillValues(x, 1))
        Next

        ClearGrid(GetGlsys(Me), ClearFlags.Content)
        ClearGrid(GetErgeb(Me), ClearFlags.Content)
        SetRowCount(GetRows(GetGlsys(Me)), RowCount + 1)
        SetRowCount(GetRows(GetErgeb(Me)), RowCount + 1)

        For x = 1 To RowCount
            SetCellValue(GetGlsys(Me), x, 1, ToDisplayString(UiDefaults.Factors(x)))
        Next
        Ranges = GetGridCellRange(GetGlsys(Me), 1, 1, RowCount, 1)
        SetCellBackColor(Ranges.StyleNew, GetInfoColor())

        ' The 30 by 30 link matrix is zeroed first so pairs from an earlier call do not survive;
        ' if LinkTable repeats a pair, the later value wins.
        For x = 1 To 30
            For y = 1 To 30
                _gridValues(x, y) = 0
            Next
        Next

        For i = 1 To UiDefaults.LinkCount
            x = UiDefaults.LinkTable(i, 1)
            y = UiDefaults.LinkTable(i, 2)
            _gridValues(x, y) = UiDefaults.LinkValues(i, 1)
        Next

        SetTextBoxText(GetNpBox(Me), FormatValue(RowCount, ""))
        If RowCount > 0 Then
            BeginGridUpdate(GetGlsys(Me))
            SetRowCount(GetRows(GetGlsys(Me)), RowCount + 1)
            ' Six columns means the row header column plus data columns 1 to 5, matching the
            ' headers OnNetworkPlanClick writes.
            SetColumnCount(GetColumns(GetGlsys(Me)), 6)
            SetRowCount(GetRows(GetErgeb(Me)), RowCount + 1)
            SetColumnCount(GetColumns(GetErgeb(Me)), 6)
            EndGridUpdate(GetGlsys(Me))
            SetButtonBaseText(GetButton1(Me), ConcatStrings(GetResourceObject(5418), SharedState.ButtonTextSuffix))
        End If
    End Sub

    Private Sub OnNetworkPlanClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim x As Integer

        ' Hands the current row count to the shared state before the transfer. It is read back
        ' into RowCount before the labels are written.
        UiDefaults.MaxIndex = RowCount
        ' The flow diagram and earlier results are cleared before DatenUebergabe hands the current
        ' data out.
        ClearFlow(GetAddFlowControl(Me))
        ResetResultValues()
        DatenUebergabe()
        UiDefaults.EmptyText = GetResourceObject(53992)

        ShowOwnedDialog(GetHostEditor(GetSharedHost()), Me)

        ClearItems(CType(GetAddFlowControl(Me), AddFlow).Items)

        ClearGrid(GetErgeb(Me), ClearFlags.Content)
        GetErgeb(Me)
        SetCellValue(GetErgeb(Me), 0, 0, SharedState.CornerText)
        SetCellValue(GetErgeb(Me), 0, 1, ConcatStrings(SharedState.Column1Prefix, GetResourceObject(175842)))
        SetCellValue(GetErgeb(Me), 0, 2, ConcatStrings(SharedState.Column2Prefix, GetResourceObject(175842)))
        SetCellValue(GetErgeb(Me), 0, 3, ConcatStrings(SharedState.Column3Prefix, GetResourceObject(175842)))
        SetCellValue(GetErgeb(Me), 0, 4, ConcatStrings(SharedState.Column4Prefix, GetResourceObject(175842)))
        SetCellValue(GetErgeb(Me), 0, 5, ConcatStrings(SharedState.Column5Prefix, GetResourceObject(175842)))

        ' The count is read back from MaxIndex after the dialog instead of reusing RowCount, so
        ' the label rows follow the count the shared state now holds.
        RowCount = UiDefaults.MaxIndex
        SetRowCount(GetRows(GetErgeb(Me)), RowCount + 1)
        For x = 1 To RowCount
            SetCellValue(GetErgeb(Me), x, 0, UiDefaults.LabelTexts(x))
        Next

        SetTextBoxText(GetNpBox(Me), FormatValue(RowCount, ""))

        ' DatenUebernahme reloads the values and can drop RowCount to 1 when fewer than two rows
        ' are held; the later steps use that count.
        DatenUebernahme()
        BestAnzahlRes()
        InitializeGridContent()

        bild3(0)

        SetupGridColumns(CStr(GetResourceObject(4732)))

        SetRowCount(GetRows(GetErgeb(Me)), RowCount + 1)
        SetControlEnabled(GetNpBox(Me), True)
        SetButtonBaseText(GetButton1(Me), ConcatStrings(GetResourceObject(5418), SharedState.ButtonTextSuffix))
        FocusControl(GetButton1(Me))

    End Sub

    Private Sub OnFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Try
            ' Errors are swallowed so cleanup never raises from the close event; if ResetGantt
            ' throws, ClearFlow is skipped.
            ResetGantt(GetPomGanttChart(Me))
            ClearFlow(GetAddFlowControl(Me))
        Catch ex As Exception
        End Try
    End Sub

    Public Sub HilfeAufrufen()
        Dim FormIndexString As String
        FormIndexString = CStr(ConcatStrings(FlexGridHelpers.HelpFilePath, FlexGridHelpers.ColorNames(25300)))
        ShowHelpTopic(Me, FormIndexString)
    End Sub

    Private Sub OnHelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs)
        Dim htmlDatei As String
        ' When the help helpers are not ready, control jumps to the navigator fallback for
        ' UiDefaults.ContentTopic; otherwise the help file is shown and the fallback is skipped.
        If Not FlexGridHelpers.IsReady Then
            GoTo PM00100
        End If

        htmlDatei = CStr(ConcatStrings(FlexGridHelpers.HelpFilePath, FlexGridHelpers.ColorNames(25300)))
        ShowHelpTopic(Me, htmlDatei)
        GoTo PM00110

PM00100:    ShowHelpWithNavigator(Me, UiDefaults.ContentTopic, HelpNavigator.TopicId, GetResourceObject(180666))
PM00110:
    End Sub

End Class
End Namespace
