' Builds the RCPSP inventory form and handles its events. The constructor allocates the
' per-activity arrays, builds and wires the controls, sets the menu, tab and label texts, and
' finally ranks activities starting from a best value of 1. The handlers read the resource count
' from the number box into _resourceCount, refill or re-lay out the resource grid, reload input,
' write OPL files and zoom the flow control through keyboard shortcuts. Several handlers wrap
' their work in Try blocks that discard exceptions, so a failing step leaves the form as it was
' before that step.
Namespace PMT
Partial Public Class RCPSPinventory
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Per-activity latest-start values; the constructor gives it 21 entries (indices 0 through
    ''' 20), like the other per-activity arrays.
    ''' </summary>
    Private _latestStarts() As Single

    ''' <summary>
    ''' Set to False by the constructor, so the form starts in the not-calculated state.
    ''' </summary>
    Private _isCalculated As Boolean






    ''' <summary>
    ''' The assignment runs only after the text has been read and converted. If either step throws,
    ''' the exception is discarded and _resourceCount keeps its previous value.
    ''' </summary>
    Private Sub ReadResourceCount(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Me._resourceCount = ToIntegerValue(GetTextBoxText(GetNrBox(Me)))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Passes straight to OPLDateienSchreiben with no error handling, so any exception it raises
    ''' escapes this event handler.
    ''' </summary>
    Private Sub SaveOplFiles(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OPLDateienSchreiben()
    End Sub

    ''' <summary>
    ''' Calls ApplyGridLayout with Nothing for both sender and event args, so that method must work
    ''' without them.
    ''' </summary>
    Private Sub ReapplyGridLayout(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ApplyGridLayout(Nothing, Nothing)
    End Sub

    Private Sub OnEmptyClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Shortcut keys for the flow control: A multiplies the zoom by 1.1, B divides it by 1.1, L
    ''' resets it to 1.0 and N zooms to fit the whole flow extent. All other keys are ignored.
    ''' </summary>
    Private Sub HandleShortcutKeys(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim pressedKey As Keys = GetKeyEventKeyData(e)
        If pressedKey = Keys.A Then
            Dim flowControl As Object = GetAddFlowControl(Me)
            ' Example: a zoom of 1.0 becomes 1.1, then 1.21 on a second press. Pressing B after a
            ' single A brings it back to about 1.0, apart from Single rounding.
            SetFlowZoom(flowControl, CSng(GetFlowZoom(flowControl) * 1.1))
            RefreshControl(flowControl)
            ' Auto-scroll is switched on again after each zoom step so the resized drawing stays
            ' scrollable; the L branch does not do this.
            SetAutoScroll(flowControl, True)
            FocusControl(flowControl)
        ElseIf pressedKey = Keys.B Then
            Dim flowControl As Object = GetAddFlowControl(Me)
            SetFlowZoom(flowControl, CSng(GetFlowZoom(flowControl) / 1.1))
            RefreshControl(flowControl)
            SetAutoScroll(flowControl, True)
            FocusControl(flowControl)
        ElseIf pressedKey = Keys.L Then
            Dim flowControl As Object = GetAddFlowControl(Me)
            SetFlowZoom(flowControl, 1.0F)
            RefreshControl(flowControl)
            FocusControl(flowControl)
        ElseIf pressedKey = Keys.N Then
            ' The rectangle starts at the origin and takes the full flow extent as its size, so
            ' the whole drawing becomes the zoom target.
            Dim visibleArea As RectangleF = New RectangleF(New PointF(0.0F, 0.0F), GetFlowExtent(GetAddFlowControl(Me)))
            ZoomFlowRectangle(GetAddFlowControl(Me), visibleArea)
        End If
    End Sub

    ''' <summary>
    ''' Fields are set before InitializeComponent and WireEvents, so anything those calls trigger
    ''' finds the flags set and the arrays allocated. Each New Single(20) or New Integer(20) holds
    ''' 21 elements, indices 0 through 20.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        _isDirty = False
        _currentMode = 0
        _ganttEnabled = True
        _hasData = False

        _startTimes = New Single(20) {}

        _latestStarts = New Single(20) {}

        _finishTimes = New Single(20) {}

        Averages = New Single(20) {}

        Variances = New Single(20) {}

        Residuals = New Single(20) {}

        _backupFinishTimes = New Single(20) {}

        _floats = New Single(20) {}

        ResourceTypes = New Integer(20) {}

        ColorIndexes = New Integer(20) {}

        SecondaryLabels = New Integer(20) {}

        ' 21 by 21 entries, one row and one column for each activity index from 0 to 20.
        _precedenceMatrix = New Integer(20, 20) {}

        _isCalculated = False

        ActivityDurations = New Integer(20) {}

        ActivityFinishes = New Integer(20) {}

        ActivityStarts = New Integer(20) {}

        ' Two rows (indices 0 and 1) and Geometry.UiDefaults.DefaultTimeout + 1 columns.
        _resourceUsage = New Single(1, Geometry.UiDefaults.DefaultTimeout) {}

        Amounts = New Integer(20) {}

        _timestamps = New Long(20) {}

        ' The color, bit-mask and capacity arrays use an upper bound of 30, giving 31 elements,
        ' more than the 21-element activity arrays.
        _activityColors = New Color(30) {}

        _bitMasks = New Long(30) {}

        _resourceCapacities = New Single(30) {}

        Me._highlightColor = GetLightBlueColor()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        WireEvents()

        Dim itemCount As Integer
        ' Any exception while building or inserting the help item is discarded, so the form still
        ' opens, just without that entry.
        Try
            Dim helpItem As New ToolStripMenuItem()
            SetToolStripItemText(helpItem, GetResourceByIndex(2650))
            SetToolStripItemFont(helpItem, New System.Drawing.Font(CStr(GetFontName(GetToolStripItemFont(helpItem))), GetFontSize(GetToolStripItemFont(helpItem)) + 2.0F, GetFontStyle(GetToolStripItemFont(helpItem)), GetFontUnit(GetToolStripItemFont(helpItem))))
            AddToolStripItemClickHandler(helpItem, New EventHandler(AddressOf ShowHelp))
            itemCount = GetArrangedElementCount(GetToolStripItems(GetMenuStrip1(Me)))
            ' Index itemCount - 1 places the help item before the last existing menu item. For
            ' example, with five items it goes in at index 4, ahead of the fifth.
            InsertToolStripItem(GetToolStripItems(GetMenuStrip1(Me)), itemCount - 1, helpItem)
        Catch ex As Exception
        End Try

        ' The remaining texts come from Localization.SharedState. Several are joined with a
        ' resource string by ConcatStrings, and each pair of save items uses one prefix with two
        ' different resource suffixes.
        SetFormText(Me, Localization.SharedState.InventoryTitle)
        SetToolStripItemText(GetOptionenToolStripMenuItem(Me), Localization.SharedState.OptionsText)
        SetToolStripItemText(GetOptimierungToolStripMenuItem(Me), Localization.SharedState.OptimizationText)
        SetToolStripItemText(GetSchrittweiseToolStripMenuItem(Me), Localization.SharedState.StepwiseText)
        SetToolStripItemText(GetDateiToolStripMenuItem(Me), Localization.SharedState.FileText)
        SetToolStripItemText(GetOpenToolStripMenuItem(Me), Localization.SharedState.FileFilter)
        SetToolStripItemText(GetSpeichernToolStripMenuItem(Me), Localization.SharedState.XmlFilter)
        SetToolStripItemText(GetNetzplanToolStripMenuItem(Me), Localization.SharedState.NetworkPlanText)
        SetToolStripItemText(GetPythonModellToolStripMenuItem(Me), Localization.SharedState.PythonModelText)
        SetToolStripItemText(GetOnlineOptimierenToolStripMenuItem(Me), Localization.SharedState.OptimizeOnlineText)
        SetToolStripItemText(GetAmplDateilokalErzeugenToolStripMenuItem(Me), Localization.SharedState.CreateAmplLocalFileText)
        SetToolStripItemText(GetAmplDateiNeosErzeugenToolStripMenuItem(Me), Localization.SharedState.CreateAmplNeosFileText)
        SetToolStripItemText(GetOplDateiErzeugenToolStripMenuItem(Me), Localization.SharedState.CreateOplFileText)
        SetToolStripItemText(GetGamsDateiErzeugenToolStripMenuItem(Me), Localization.SharedState.CreateGamsFileText)
        SetToolStripItemText(GetGamsResultEinlesenToolStripMenuItem2(Me), Localization.SharedState.ReadGamsResultText)
        SetToolStripItemText(GetEndeToolStripMenuItem(Me), Localization.SharedState.ExitText)
        SetToolStripItemText(GetBerechnungenToolStripMenuItem(Me), Localization.SharedState.CalculationsText)
        SetToolStripItemText(GetCopyMenuItem(Me), Localization.SharedState.CopyText)
        SetToolStripItemText(GetTexCopyMenuItem(Me), Localization.SharedState.ExcelCopyText)
        SetToolStripItemText(GetExcelSaveMenuItem(Me), Localization.SharedState.ExcelSaveText)
        SetToolStripItemText(GetPrintMenuItem(Me), Localization.SharedState.PrintText)
        SetToolStripItemText(GetSvgToolStripMenuItem(Me), ConcatStrings(Localization.SharedState.SaveNetworkText, GetResourceByIndex(26748)))
        SetToolStripItemText(GetAddFlowSaveWmfMenuItem(Me), ConcatStrings(Localization.SharedState.SaveNetworkText, GetResourceByIndex(39158)))
        SetToolStripItemText(GetAddFlowCopyMenuItem(Me), Localization.SharedState.NetworkCopyText)
        SetToolStripItemText(GetAddFlowPrintMenuItem(Me), Localization.SharedState.NetworkPrintText)
        SetToolStripItemText(GetGanttSaveMenuItem(Me), ConcatStrings(Localization.SharedState.SaveAsText, GetResourceByIndex(39158)))
        SetToolStripItemText(GetGanttSaveSvgMenuItem(Me), ConcatStrings(Localization.SharedState.SaveAsText, GetResourceByIndex(26748)))
        SetToolStripItemText(GetGanttPrintMenuItem(Me), Localization.SharedState.GanttPrintText)
        SetToolStripItemText(GetGanttCopyMenuItem(Me), Localization.SharedState.GanttCopyText)
        SetToolStripItemText(GetZoomOutMenuItem(Me), Localization.SharedState.ZoomOutText)
        SetToolStripItemText(GetZoomInMenuItem(Me), Localization.SharedState.ZoomInText)
        ' Both navigation buttons put the same resource string in front of their localized label.
        SetButtonText(GetFirstButton(Me), ConcatStrings(GetResourceByIndex(5418), Localization.SharedState.FirstText))
        SetButtonText(GetNextButton(Me), ConcatStrings(GetResourceByIndex(5418), Localization.SharedState.NextText))
        SetLabelText(GetOperationCountLabel(Me), ConcatStrings(Localization.SharedState.OperationCountText, GetResourceByIndex(2656)))
        SetTabPageText(GetTabPage1(Me), Localization.SharedState.TabPage1Text)
        SetTabPageText(GetTabPage2(Me), Localization.SharedState.NetworkPlanText)
        SetTabPageText(GetTabPage3(Me), Localization.SharedState.TabPage3Text)
        SetTabPageText(GetTabPage4(Me), ConvertToString2(Localization.SharedState.TabPage4Text))
        SetTabPageText(GetTabPage5(Me), Localization.SharedState.TabPage5Text)
        SetToolStripItemText(GetKuerzesteOperationszeitToolStripMenuItemAlt(Me), GetResourceByIndex(265842))
        SetToolStripItemText(GetKuerzesteOperationszeitToolStripMenuItem(Me), Localization.SharedState.ShortestDurationText)
        SetToolStripItemText(GetLaengsteOperationszeitToolStripMenuItemAlt(Me), Localization.SharedState.LongestDurationText)
        SetToolStripItemText(GetAnzahlDirekterNachfolgerToolStripMenuItemAlt(Me), Localization.SharedState.DirectSuccessorsText)
        SetToolStripItemText(GetGesamtPufferzeitToolStripMenuItem(Me), Localization.SharedState.TotalFloatText)
        SetToolStripItemText(GetKapazitaetsbedarfToolStripMenuItem(Me), Localization.SharedState.CapacityDemandText)
        SetToolStripItemText(GetPositionswertToolStripMenuItem(Me), Localization.SharedState.PositionalWeightText)
        SetToolStripItemText(GetGesamtanzahlAllerNachfolgerToolStripMenuItemAlt(Me), Localization.SharedState.AllSuccessorsText)
        SetToolStripItemText(GetVollstToolStripMenuItem(Me), Localization.SharedState.CompleteEnumerationText)
        SetLabelText(GetResourceCountLabel(Me), Localization.SharedState.ResourceCountText)
        SetToolStripItemText(GetPrioritaetsregelnToolStripMenuItem(Me), Localization.SharedState.PriorityRulesText)
        SetToolStripItemText(GetPrioritaetsregelnToolStripMenuItemAlt(Me), GetResourceByIndex(265842))

        ' Ranking runs last, once every control exists and its text is set, starting from a best
        ' value of 1.
        _bestValue = 1
        RankActivities(_bestValue)
    End Sub

    ''' <summary>
    ''' Moves focus to the operation-count label when the form is shown; a failure here is ignored.
    ''' </summary>
    Private Sub OnFormShown(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            SelectControl(GetOperationCountLabel(Me))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Like ReadResourceCount, but it also refills the grid. If reading or converting the count
    ''' throws, FillResourceGrid is skipped and the grid is not refilled.
    ''' </summary>
    Private Sub UpdateResourceGrid(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Me._resourceCount = ToIntegerValue(GetTextBoxText(GetNrBox(Me)))
            FillResourceGrid()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Passes straight to ReadInputData with no error handling of its own.
    ''' </summary>
    Private Sub ReloadInputData(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ReadInputData()
    End Sub

End Class
End Namespace
