Imports C1.Win.C1FlexGrid

Namespace Helpers
''' <summary>
''' One-line helpers the stochastic inventory and simulation screens call and no piece
''' in the build held.
''' </summary>
Partial Module FlexGridHelpers

#Region "String pool"
    Friend Function GetCaqrcObject(key As Integer) As String
        Return StringResources.IndexLookup.GetString(key)
    End Function

    Friend Function BoxInteger(key As Integer) As String
        Return StringResources.IndexLookup.GetString(key)
    End Function

    Friend Function GetResource(key As Integer) As Object
        Return StringResources.IndexLookup.GetString(key)
    End Function

    Friend Function ResolveIndexedValue(key As Integer) As String
        Return StringResources.IndexLookup.GetString(key)
    End Function

    Friend Function LookupString(key As Integer) As String
        Return StringResources.IndexLookup.GetString(key)
    End Function

    Friend Function GetLocalizedResource(key As Integer) As String
        Return StringResources.IndexLookup.GetString(key)
    End Function
#End Region

#Region "Forms and dialogs"
    Friend Sub DisplayViewHelper(target As Object)
        ConfigureFormControls(target)
    End Sub

    ''' <summary>Gives a chart the program's chart style (pomall.FlexchartStil).</summary>
    Friend Sub ReleaseViewHelper(chart As Object)
        PMT.pomall.FlexchartStil(chart)
    End Sub

    ''' <summary>Gives a chart the program's chart style (pomall.FlexchartStil).</summary>
    Friend Sub ProcessWithHelper(chart As Object)
        PMT.pomall.FlexchartStil(chart)
    End Sub

    Friend Sub UpdateStatusBar(control As Object)
        DirectCast(control, Control).Refresh()
    End Sub

    Friend Function GetSelectedTabIndex(tabs As Object) As Integer
        Return DirectCast(tabs, TabControl).SelectedIndex
    End Function

    Friend Function GetTabPages(tabs As Object) As Object
        Return DirectCast(tabs, TabControl).TabPages
    End Function

    Friend Sub RemoveTabPage(pages As Object, page As Object)
        DirectCast(pages, TabControl.TabPageCollection).Remove(DirectCast(page, TabPage))
    End Sub

    Friend Sub SetTabPageVisible(page As Object, value As Boolean)
        DirectCast(page, Control).Visible = value
    End Sub

    Friend Sub SetProgressMaximum(bar As Object, value As Integer)
        DirectCast(bar, ToolStripProgressBar).Maximum = value
    End Sub

    Friend Sub SetProgressValue(bar As Object, value As Integer)
        DirectCast(bar, ToolStripProgressBar).Value = value
    End Sub

    Friend Sub IncrementProgress(bar As Object, value As Integer)
        DirectCast(bar, ToolStripProgressBar).Increment(value)
    End Sub

    Friend Function GetFontFamilyName(font As Object) As String
        Return DirectCast(font, Font).FontFamily.Name
    End Function

    Friend Sub AddGridKeyPressEditHandler(grid As Object, handler As KeyPressEditEventHandler)
        AddHandler DirectCast(grid, C1FlexGridBase).KeyPressEdit, handler
    End Sub

    ''' <summary>Shows a refused count's bound in the box (the box's own text follows).</summary>
    Friend Sub StoreHelperValue(box As Object, value As Object, style As Object)
        DirectCast(box, Control).Text = Format(value, CStr(style))
    End Sub

    Friend Sub PersistHelperValue(box As Object, value As Object, style As Object)
        DirectCast(box, Control).Text = Format(value, CStr(style))
    End Sub

    Friend Sub SetLateBoundProperty(instance As Object, type As Type, memberName As Object, arguments As Object(), argumentNames As String(), typeArguments As Type(), optimisticSet As Boolean, rValueBase As Boolean)
        Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateSetComplex(instance, type, CStr(memberName), arguments, argumentNames, typeArguments, optimisticSet, rValueBase)
    End Sub

    Friend Sub InvokeExternalOperation(target As Object)
        ConfigureFormControls(target)
    End Sub

    ''' <summary>Gives a chart the program's chart style (pomall.FlexchartStil).</summary>
    Friend Sub InvokeBridgeHelper(chart As Object)
        PMT.pomall.FlexchartStil(chart)
    End Sub

    Friend Sub ApplyDialogSetting(dialog As Object, extension As Object)
        DirectCast(dialog, FileDialog).DefaultExt = CStr(extension)
    End Sub

    ''' <summary>Shows a refused count's bound in the box.</summary>
    Friend Sub ApplyGridValueOperation(box As Object, value As Object, style As Object)
        DirectCast(box, Control).Text = Format(value, CStr(style))
    End Sub

    Friend Sub ApplyGridObjectOperation(box As Object, value As Object, style As Object)
        DirectCast(box, Control).Text = Format(value, CStr(style))
    End Sub

    ''' <summary>Copies the grid's rows × columns to the clipboard (pomall.fgKopieren).</summary>
    Friend Sub ApplyGridRowOperation(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    ''' <summary>Copies the grid's rows × columns to the clipboard as a TeX table (pomall.fgKopierenTex).</summary>
    Friend Sub ApplyGridColumnOperation(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

    Friend Sub FormularInitialisieren(target As Object)
        ConfigureFormControls(target)
    End Sub

    ''' <summary>Shows a refused count's bound in the box.</summary>
    Friend Sub ApplyHelperItem(box As Object, value As Object, style As Object)
        DirectCast(box, Control).Text = Format(value, CStr(style))
    End Sub

    Friend Sub ApplyHelperValue(box As Object, value As Object, style As Object)
        DirectCast(box, Control).Text = Format(value, CStr(style))
    End Sub

    ''' <summary>Copies the grid's rows × columns to the clipboard as a TeX table (pomall.fgKopierenTex).</summary>
    Friend Sub ApplyHelperCells(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

    Friend Sub SetScrollableControlBorderStyle(grid As Object, style As Object)
        DirectCast(grid, C1FlexGridBase).BorderStyle = style
    End Sub

    Friend Sub SetTimerInterval(timer As Object, value As Integer)
        DirectCast(timer, Timer).Interval = value
    End Sub

    Friend Sub StartTimer(timer As Object)
        DirectCast(timer, Timer).Start()
    End Sub

    Friend Function IsTimerEnabled(timer As Object) As Boolean
        Return DirectCast(timer, Timer).Enabled
    End Function

    Friend Sub ProcessPendingEvents(app As Object)
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Friend Function GetEditColumn(e As Object) As Integer
        Return DirectCast(e, KeyPressEditEventArgs).Col
    End Function

    Friend Function GetEditKeyChar(e As Object) As Char
        Return DirectCast(e, KeyPressEditEventArgs).KeyChar
    End Function

    Friend Sub SetEditHandled(e As Object, value As Boolean)
        DirectCast(e, KeyPressEditEventArgs).Handled = value
    End Sub

    Friend Function GetPressedKey(e As Object) As Char
        Return DirectCast(e, KeyPressEventArgs).KeyChar
    End Function

    Friend Sub ClearArrivals(list As Object)
        DirectCast(list, System.Collections.IList).Clear()
    End Sub

    Friend Sub ClearScheduleEntries(list As Object)
        DirectCast(list, System.Collections.IList).Clear()
    End Sub

    Friend Sub ApplyFormStyling(target As Object)
        ConfigureFormControls(target)
    End Sub

    ''' <summary>Gives a chart the program's chart style (pomall.FlexchartStil).</summary>
    Friend Sub ApplyFormBehavior(chart As Object)
        PMT.pomall.FlexchartStil(chart)
    End Sub

    Friend Function GetToolStripFont2(strip As Object) As Font
        Return DirectCast(strip, ToolStrip).Font
    End Function

    Friend Sub SetToolStripFont2(strip As Object, value As Font)
        DirectCast(strip, ToolStrip).Font = value
    End Sub

    Friend Sub SetMenuCheckOnClick(item As Object, value As Boolean)
        DirectCast(item, ToolStripMenuItem).CheckOnClick = value
    End Sub

    Friend Sub SetControlVisibility(control As Object, value As Boolean)
        DirectCast(control, Control).Visible = value
    End Sub

    Friend Sub HookToolStripItemClickHandler(item As Object, handler As EventHandler)
        AddHandler DirectCast(item, ToolStripItem).Click, handler
    End Sub

    ''' <summary>Saves the grid as an Excel file (pomall.fgAlsExcelSpeichern).</summary>
    Friend Sub RegisterControlPair(grid As Object, workbook As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, workbook)
    End Sub

    ''' <summary>Prints the grid (pomall.fgDrucken).</summary>
    Friend Sub UnregisterControlPair(grid As Object, title As Object)
        PMT.pomall.fgDrucken(grid, title)
    End Sub

    ''' <summary>Copies the grid's rows × columns to the clipboard (pomall.fgKopieren).</summary>
    Friend Sub ApplyRowColRange(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Function GetKeyCode(e As Object) As Keys
        Return DirectCast(e, KeyEventArgs).KeyCode
    End Function

    Friend Function GetKeyModifiers(e As Object) As Keys
        Return DirectCast(e, KeyEventArgs).Modifiers
    End Function

    Friend Function GetClipboardText() As Object
        Return Clipboard.GetText()
    End Function

    ''' <summary>Shows a refused count's bound in the box.</summary>
    Friend Sub StoreHelperIndexed(box As Object, value As Object, style As Object)
        DirectCast(box, Control).Text = Format(value, CStr(style))
    End Sub

    Friend Sub OpenFileStream(fileNumber As Integer, fileName As String, mode As OpenMode, access As OpenAccess, share As OpenShare, recordLength As Integer)
        FileSystem.FileOpen(fileNumber, fileName, mode, access, share, recordLength)
    End Sub

    Friend Sub ForwardToProxy(target As Object)
        ConfigureFormControls(target)
    End Sub

    Friend Sub SetImageScalingSize(strip As Object, value As Size)
        DirectCast(strip, ToolStrip).ImageScalingSize = value
    End Sub

    Friend Sub SetItemName(item As Object, value As Object)
        DirectCast(item, ToolStripItem).Name = CStr(value)
    End Sub

    Friend Sub SetItemSize(item As Object, value As Size)
        DirectCast(item, ToolStripItem).Size = value
    End Sub

    Friend Sub SetTextBoxAcceptsReturn(box As Object, value As Boolean)
        DirectCast(box, TextBox).AcceptsReturn = value
    End Sub

    Friend Sub SetTextBoxScrollBars(box As Object, value As ScrollBars)
        DirectCast(box, TextBox).ScrollBars = value
    End Sub

    Friend Sub SetTabPageTitle(page As Object, value As Object)
        DirectCast(page, TabPage).Text = CStr(value)
    End Sub

    Friend Sub SetToolStripHostSize(item As Object, value As Size)
        DirectCast(item, ToolStripItem).Size = value
    End Sub

    Friend Sub SetContainerScaleDimensions(target As Object, value As SizeF)
        DirectCast(target, ContainerControl).AutoScaleDimensions = value
    End Sub

    Friend Sub SuspendFormLayout(target As Object)
        DirectCast(target, Control).SuspendLayout()
    End Sub

    Friend Sub ApplyResumeLayout(target As Object, performLayout As Boolean)
        DirectCast(target, Control).ResumeLayout(performLayout)
    End Sub

    Friend Sub ReapplyControlLayout(target As Object)
        DirectCast(target, Control).PerformLayout()
    End Sub

    Friend Sub SetErrorContainer(provider As Object, container As Object)
        DirectCast(provider, ErrorProvider).ContainerControl = DirectCast(container, ContainerControl)
    End Sub

    Friend Sub SetTabSelectedIndex(tabs As Object, value As Integer)
        DirectCast(tabs, TabControl).SelectedIndex = value
    End Sub

    Friend Sub SetMemberByName(instance As Object, type As Type, memberName As Object, arguments As Object(), argumentNames As String(), typeArguments As Type())
        Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateSet(instance, type, CStr(memberName), arguments, argumentNames, typeArguments)
    End Sub

    ''' <summary>Shows a refused count's bound in the box.</summary>
    Friend Sub SetItemOnTarget(box As Object, value As Object, style As Object)
        DirectCast(box, Control).Text = Format(value, CStr(style))
    End Sub

    Friend Sub SetItemAt(box As Object, value As Object, style As Object)
        DirectCast(box, Control).Text = Format(value, CStr(style))
    End Sub

    ''' <summary>Prints the grid (pomall.fgDrucken).</summary>
    Friend Sub AssignObjectValue(grid As Object, title As Object)
        PMT.pomall.fgDrucken(grid, title)
    End Sub

    ''' <summary>Saves the grid as an Excel file (pomall.fgAlsExcelSpeichern).</summary>
    Friend Sub SetObjectReference(grid As Object, workbook As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, workbook)
    End Sub

    ''' <summary>Copies the grid's rows × columns to the clipboard as a TeX table (pomall.fgKopierenTex).</summary>
    Friend Sub InvokeWithIntPair(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

    ''' <summary>Copies the grid's rows × columns to the clipboard (pomall.fgKopieren).</summary>
    Friend Sub ProcessIntPair(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Sub ReleaseSupportObject(target As Object)
        ConfigureFormControls(target)
    End Sub

    ''' <summary>Gives a chart the program's chart style (pomall.FlexchartStil).</summary>
    Friend Sub ResetSupportObject(chart As Object)
        PMT.pomall.FlexchartStil(chart)
    End Sub

    Friend Sub ShowControlHelpNavigated(parent As Object, url As Object, navigator As HelpNavigator, param As Object)
        Help.ShowHelp(DirectCast(parent, Control), DirectCast(url, String), navigator, param)
    End Sub

    Friend Sub AssignMenuItemChecked(item As Object, value As Boolean)
        DirectCast(item, ToolStripMenuItem).Checked = value
    End Sub

    Friend Sub AttachKeyPress(control As Object, handler As KeyPressEventHandler)
        AddHandler DirectCast(control, Control).KeyPress, handler
    End Sub

    Friend Sub AttachGridKeyPressEdit(grid As Object, handler As KeyPressEditEventHandler)
        AddHandler DirectCast(grid, C1FlexGridBase).KeyPressEdit, handler
    End Sub

    Friend Sub RunExternalSetup(target As Object)
        ConfigureFormControls(target)
    End Sub

    ''' <summary>Gives a chart the program's chart style (pomall.FlexchartStil).</summary>
    Friend Sub RunExternalTeardown(chart As Object)
        PMT.pomall.FlexchartStil(chart)
    End Sub

    Friend Sub ShowControlHelpWithNavigator(parent As Object, url As Object, navigator As HelpNavigator, param As Object)
        Help.ShowHelp(DirectCast(parent, Control), CStr(url), navigator, param)
    End Sub

    Friend Sub DoEventsOnApp(app As Object)
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Friend Function GetDefaultSetting() As Object
        Return Nothing
    End Function

    ''' <summary>Puts the focus back on a box whose entry was refused.</summary>
    Friend Sub ProcessSimulationItem(control As Object)
        DirectCast(control, Control).Focus()
    End Sub

    Friend Sub SetTextBoxBackColor(box As Object, value As Color)
        DirectCast(box, Control).BackColor = value
    End Sub

    Friend Sub SetTextBoxForeColor(box As Object, value As Color)
        DirectCast(box, Control).ForeColor = value
    End Sub

    Friend Function IsMenuChecked(item As Object) As Boolean
        Return DirectCast(item, ToolStripMenuItem).Checked
    End Function

    Friend Sub StopTimer(timer As Object)
        DirectCast(timer, Timer).Stop()
    End Sub

#End Region

#Region "Files"
    Friend Sub OpenFileForAccess(fileNumber As Integer, fileName As String, mode As OpenMode, access As OpenAccess, share As OpenShare, recordLength As Integer)
        FileSystem.FileOpen(fileNumber, fileName, mode, access, share, recordLength)
    End Sub

    Friend Function IsFileAtEnd(fileNumber As Integer) As Boolean
        Return FileSystem.EOF(fileNumber)
    End Function
#End Region

#Region "Strings and numbers"
    Friend Function FloatToString(value As Single) As Object
        Return CStr(value)
    End Function

    Friend Function ComputePower(value As Object, power As Double) As Double
        Return CDbl(value) ^ power
    End Function

    Friend Function ConvertStringToInteger(value As Object) As Integer
        Return CInt(value)
    End Function

    Friend Function ParseStringValue(value As Object) As Double
        Return Val(value)
    End Function

    Friend Function TruncateSingle(value As Object) As Single
        Return CSng(Fix(value))
    End Function

    Friend Function ConvertObjectToInteger(value As Object) As Integer
        Return CInt(value)
    End Function

    Friend Function ConvertObjectToString(value As Object) As String
        Return CStr(value)
    End Function

    Friend Function GetLeftCharacters(text As Object, length As Integer) As String
        Return Left(CStr(text), length)
    End Function

    Friend Function GetOrangeRed() As Color
        Return Color.OrangeRed
    End Function

    Friend Function ConvertHelperToDouble(value As Object) As Double
        Return CDbl(value)
    End Function

    Friend Function ParseDoubleString(value As Object) As Double
        Return CDbl(value)
    End Function

    Friend Function ConvertToStringValue(value As Object) As String
        Return CStr(value)
    End Function

    Friend Function ValueOfText(value As Object) As Double
        Return Val(value)
    End Function

    Friend Function SquareRootValue(value As Double) As Double
        Return Math.Sqrt(value)
    End Function

    Friend Function MinValue(a As Double, b As Double) As Double
        Return Math.Min(a, b)
    End Function

    Friend Function ReadHelperState(text As Object) As String
        Return CStr(text)
    End Function

    Friend Function ConvertIntToText(value As Integer) As String
        Return CStr(value)
    End Function

    Friend Function FixedToSingle(value As Object) As Single
        Return CSng(value)
    End Function

    Friend Function FloatToText(value As Single) As String
        Return CStr(value)
    End Function

    Friend Function ObjectToInteger(value As Object) As Integer
        Return CInt(value)
    End Function

    Friend Function SubtractValues(a As Object, b As Object) As Object
        Return a - b
    End Function

    Friend Function GetLightSkyBlueColor() As Color
        Return Color.LightSkyBlue
    End Function

    Friend Function GetOrangeColor() As Color
        Return Color.Orange
    End Function

    Friend Function ValFromString(value As Object) As Double
        Return Val(value)
    End Function

    Friend Function ToIntegerFromString(value As Object) As Integer
        Return CInt(value)
    End Function

    Friend Function FormatText(value As Object, style As Object) As String
        Return Format(value, CStr(style))
    End Function

    Friend Function ToStringValue2(value As Object) As String
        Return CStr(value)
    End Function

    Friend Function ParseDoubleText(value As Object) As Double
        Return CDbl(value)
    End Function

    Friend Function ParseLongText(value As Object) As Long
        Return CLng(value)
    End Function

    Friend Function MaxLong(a As Long, b As Long) As Long
        Return Math.Max(a, b)
    End Function
#End Region

#Region "Grids"
    Friend Function GetCellRange9(grid As Object, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer) As CellRange
        Return DirectCast(grid, C1FlexGridBase).GetCellRange(r1, c1, r2, c2)
    End Function

    Friend Sub SetCellTextAlign2(column As Object, value As TextAlignEnum)
        DirectCast(column, RowCol).TextAlign = value
    End Sub

    ''' <summary>Saves the grid as an Excel file (pomall.fgAlsExcelSpeichern).</summary>
    Friend Sub AssignHelperValues(grid As Object, workbook As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, workbook)
    End Sub

    ''' <summary>Copies the grid's rows × columns to the clipboard (pomall.fgKopieren).</summary>
    Friend Sub ClearHelperRange(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    ''' <summary>Copies the grid's rows × columns to the clipboard as a TeX table (pomall.fgKopierenTex).</summary>
    Friend Sub FillHelperRange(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

    Friend Function GetCellRange11(grid As Object, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer) As CellRange
        Return DirectCast(grid, C1FlexGridBase).GetCellRange(r1, c1, r2, c2)
    End Function

    Friend Function GetMouseRow(grid As Object) As Integer
        Return DirectCast(grid, C1FlexGridBase).MouseRow
    End Function

    Friend Function GetMouseColumn(grid As Object) As Integer
        Return DirectCast(grid, C1FlexGridBase).MouseCol
    End Function

    Friend Function GetGridClip(grid As Object) As String
        Return DirectCast(grid, C1FlexGridBase).Clip
    End Function

    Friend Sub SetFixedRowCount(rows As Object, value As Integer)
        DirectCast(rows, RowColCollection).Fixed = value
    End Sub

    Friend Sub SetFixedColumnCount(cols As Object, value As Integer)
        DirectCast(cols, RowColCollection).Fixed = value
    End Sub

    Friend Function GetGridColumnAt(cols As Object, index As Integer) As Column
        Return DirectCast(cols, ColumnCollection)(index)
    End Function

    Friend Sub SetRowCellTextAlign(column As Object, value As TextAlignEnum)
        DirectCast(column, RowCol).TextAlign = value
    End Sub

    Friend Sub SetRowCellFixedTextAlign(column As Object, value As TextAlignEnum)
        DirectCast(column, RowCol).TextAlignFixed = value
    End Sub

    Friend Function FetchCellRange(grid As Object, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer) As CellRange
        Return DirectCast(grid, C1FlexGridBase).GetCellRange(r1, c1, r2, c2)
    End Function

    ''' <summary>Saves the grid as an Excel file (pomall.fgAlsExcelSpeichern).</summary>
    Friend Sub SetHelperItem(grid As Object, workbook As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, workbook)
    End Sub

    ''' <summary>Copies the grid's rows × columns to the clipboard (pomall.fgKopieren).</summary>
    Friend Sub SetHelperCells(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    ''' <summary>Fits a grid's columns to their contents before the caller sets its widths.</summary>
    Friend Sub PrepareGrid(grid As Object)
        DirectCast(grid, C1FlexGridBase).AutoSizeCols()
    End Sub

    Friend Function GetRowCollectionCount(rows As Object) As Integer
        Return DirectCast(rows, RowCollection).Count
    End Function

    Friend Function AddCellStyleByName(styles As Object, name As Object) As CellStyle
        Return DirectCast(styles, CellStyleCollection).Add(CStr(name))
    End Function

    Friend Sub SetRowColDefaultSize(rowsOrCols As Object, value As Integer)
        DirectCast(rowsOrCols, RowColCollection).DefaultSize = value
    End Sub

    Friend Sub SetColumnFixed(cols As Object, value As Integer)
        DirectCast(cols, RowColCollection).Fixed = value
    End Sub

    Friend Sub SetGridAutoClipboard(grid As Object, value As Boolean)
        DirectCast(grid, C1FlexGridBase).AutoClipboard = value
    End Sub

    Friend Sub SetGridClipboardCopyMode(grid As Object, value As ClipboardCopyModeEnum)
        DirectCast(grid, C1FlexGridBase).ClipboardCopyMode = value
    End Sub

    ''' <summary>Saves the grid as an Excel file (pomall.fgAlsExcelSpeichern).</summary>
    Friend Sub ApplyHelperSetting(grid As Object, workbook As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, workbook)
    End Sub

    ''' <summary>Copies the grid's rows × columns to the clipboard as a TeX table (pomall.fgKopierenTex).</summary>
    Friend Sub ApplyHelperSize(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

    Friend Function GetGridCellValue(grid As Object, row As Integer, col As Integer) As Object
        Return DirectCast(grid, C1FlexGridBase)(row, col)
    End Function

    Friend Sub SelectGridCells(grid As Object, row As Integer, col As Integer)
        DirectCast(grid, C1FlexGridBase).Select(row, col)
    End Sub

    Friend Sub SetAutoClipboard(grid As Object, value As Boolean)
        DirectCast(grid, C1FlexGridBase).AutoClipboard = value
    End Sub
    Friend Function AggregateRange(grid As Object, func As AggregateEnum, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer) As Double
        Return DirectCast(grid, C1FlexGridBase).Aggregate(func, r1, c1, r2, c2)
    End Function

    Friend Sub SetRowUserData(target As Object, value As Object)
        DirectCast(target, RowCol).UserData = value
    End Sub

    Friend Function GetCellRange15(grid As Object, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer) As CellRange
        Return DirectCast(grid, C1FlexGridBase).GetCellRange(r1, c1, r2, c2)
    End Function
#End Region

#Region "Charts"
    Friend Function SteelBlueColor() As Color
        Return Color.SteelBlue
    End Function

    Friend Function GreenColor() As Color
        Return Color.Green
    End Function

    Friend Sub SetTitleContent(title As Object, value As Object)
        DirectCast(title, C1.Win.Chart.ChartTitle).Content = CStr(value)
    End Sub

    Friend Sub SetAxisMin(axis As Object, value As Double)
        DirectCast(axis, C1.Win.Chart.Axis).Min = value
    End Sub
#End Region

End Module
End Namespace
