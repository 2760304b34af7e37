Imports C1.Win.C1FlexGrid
Imports Microsoft.VisualBasic.CompilerServices

Namespace Helpers
Partial Module FlexGridHelpers

    Friend Function AddColumnStyle(styles As Object, style As Object) As Integer
        Return DirectCast(styles, TableLayoutColumnStyleCollection).Add(DirectCast(style, ColumnStyle))
    End Function

    Friend Sub AddControl(a As Object, b As Object)
        ' A control has only one parent, so adding it here takes it out of any collection it was
        ' in before.
        DirectCast(a, System.Windows.Forms.Control.ControlCollection).Add(DirectCast(b, System.Windows.Forms.Control))
    End Sub

    Friend Function AddRowStyle(styles As Object, style As Object) As Integer
        Return DirectCast(styles, TableLayoutRowStyleCollection).Add(DirectCast(style, RowStyle))
    End Function

    Friend Sub AddTableControl(target As Object, control As Object, column As Integer, row As Integer)
        DirectCast(target, System.Windows.Forms.TableLayoutControlCollection).Add(DirectCast(control, System.Windows.Forms.Control), column, row)
    End Sub

    Friend Sub BeginComponentInit(target As Object)
        DirectCast(target, System.ComponentModel.ISupportInitialize).BeginInit()
    End Sub

    Friend Sub EndComponentInit(component As Object)
        DirectCast(component, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    Friend Function GetControlCollection(instance As Object) As Object
        Return DirectCast(instance, Control).Controls
    End Function

    Friend Function GetDropDownItems(target As Object) As Object
        Return DirectCast(target, System.Windows.Forms.ToolStripDropDownItem).DropDownItems
    End Function

    Friend Sub PerformControlLayout(control As Object)
        DirectCast(control, Control).PerformLayout()
    End Sub

    Friend Sub SetAutoScaleDimensions(container As Object, value As SizeF)
        DirectCast(container, ContainerControl).AutoScaleDimensions = value
    End Sub

    Friend Sub SetControlAnchor(control As Object, value As AnchorStyles)
        DirectCast(control, Control).Anchor = value
    End Sub

    Friend Sub SetControlImeMode(target As Object, value As System.Windows.Forms.ImeMode)
        DirectCast(target, System.Windows.Forms.Control).ImeMode = value
    End Sub

    Friend Sub SetControlLocation(target As Object, value As System.Drawing.Point)
        DirectCast(target, System.Windows.Forms.Control).Location = value
    End Sub

    Friend Sub SetControlSize(target As Object, value As System.Drawing.Size)
        DirectCast(target, System.Windows.Forms.Control).Size = value
    End Sub

    Friend Sub SetControlTabIndex(target As Object, value As Integer)
        DirectCast(target, System.Windows.Forms.Control).TabIndex = value
    End Sub

    Friend Sub SetControlTabStop(target As Object, value As Boolean)
        DirectCast(target, System.Windows.Forms.Control).TabStop = value
    End Sub

    Friend Sub SetDropDownShowImageMargin(menu As Object, value As Boolean)
        DirectCast(menu, ToolStripDropDownMenu).ShowImageMargin = value
    End Sub

    Friend Sub SetErrorProviderContainer(provider As Object, container As Object)
        DirectCast(provider, ErrorProvider).ContainerControl = DirectCast(container, ContainerControl)
    End Sub

    Friend Sub SetFileDialogFileName(ByVal dialog As Object, ByVal value As Object)
        DirectCast(dialog, FileDialog).FileName = DirectCast(value, String)
    End Sub

    Friend Sub SetFlexGridColumnInfo(target As Object, value As Object)
        ' The grid parses the column layout string; it is passed through unchanged.
        DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).ColumnInfo = DirectCast(value, String)
    End Sub

    Friend Sub SetFormClientSize(form As Object, value As Size)
        DirectCast(form, Form).ClientSize = value
    End Sub

    Friend Sub SetFormTitle(form As Object, value As Object)
        DirectCast(form, Form).Text = DirectCast(value, String)
    End Sub

    Friend Sub SetLabelAutoSize(label As Object, value As Boolean)
        DirectCast(label, Label).AutoSize = value
    End Sub

    Friend Sub SetTableColumnCount(target As Object, value As Integer)
        DirectCast(target, System.Windows.Forms.TableLayoutPanel).ColumnCount = value
    End Sub

    Friend Sub SetTableRowCount(target As Object, value As Integer)
        DirectCast(target, System.Windows.Forms.TableLayoutPanel).RowCount = value
    End Sub

    Friend Sub SetToolStripItemSize(item As Object, value As Size)
        DirectCast(item, ToolStripItem).Size = value
    End Sub


    Friend Function ConvertIntToString(value As Integer) As String
        Return CStr(value)
    End Function

    Friend Function GetNewLine() As String
        Return vbCrLf
    End Function

    ''' <summary>
    ''' Blanks the cells from (row, col) to the grid's last row and column: (r, 0) clears rows r and
    ''' below, (0, c) columns c and to the right. The grid keeps its size.
    ''' </summary>
    Friend Sub ForwardToGridSetup(grid As Object, row As Integer, col As Integer)
        Dim g As C1FlexGridBase = DirectCast(grid, C1FlexGridBase)
        If row < g.Rows.Count AndAlso col < g.Cols.Count Then
            g.Clear(ClearFlags.Content, row, col, g.Rows.Count - 1, g.Cols.Count - 1)
        End If
    End Sub

    Friend Sub SetupGrid(grid As Object, row As Integer, col As Integer)
        ForwardToGridSetup(grid, row, col)
    End Sub

    Friend Sub PauseControlLayout(control As Object)
        DirectCast(control, Control).SuspendLayout()
    End Sub

    Friend Sub PauseSizerLayout(sizer As Object)
        DirectCast(sizer, Control).SuspendLayout()
    End Sub

    Friend Sub PauseFormPanelLayout(form As Object)
        DirectCast(form, Control).SuspendLayout()
    End Sub

    Friend Sub ResumeControlsLayout(form As Object, performLayout As Boolean)
        DirectCast(form, Control).ResumeLayout(performLayout)
    End Sub

    Friend Sub PerformControlsLayout(form As Object)
        DirectCast(form, Control).PerformLayout()
    End Sub

    Friend Function GetTableColumnStyles(panel As Object) As Object
        Return DirectCast(panel, TableLayoutPanel).ColumnStyles
    End Function

    Friend Function GetTableRowStyles(panel As Object) As Object
        Return DirectCast(panel, TableLayoutPanel).RowStyles
    End Function

    Friend Sub SetTableRowSpan(panel As Object, control As Object, value As Integer)
        DirectCast(panel, TableLayoutPanel).SetRowSpan(DirectCast(control, Control), value)
    End Sub

    Friend Sub SetFormName(form As Object, value As Object)
        DirectCast(form, Form).Name = DirectCast(value, String)
    End Sub

    Friend Sub SetButtonVisualStyle(button As Object, value As Boolean)
        DirectCast(button, ButtonBase).UseVisualStyleBackColor = value
    End Sub

    Friend Sub ShowContextHelp(parent As Object, helpFile As Object)
        Help.ShowHelp(DirectCast(parent, Control), DirectCast(helpFile, String))
    End Sub

    Friend Sub ShowContextHelpNavigated(parent As Object, url As Object, navigator As HelpNavigator, parameter As Object)
        Help.ShowHelp(DirectCast(parent, Control), DirectCast(url, String), navigator, parameter)
    End Sub

    ' Too small / too large a count: pomall's messages set the box back to the limit.
    Friend Sub WarnBelowMinimum(box As Object, minimum As Integer, caption As Object)
        PMT.pomall.MinMeld(box, minimum, caption)
    End Sub

    Friend Sub WarnAboveMaximum(box As Object, maximum As Integer, caption As Object)
        PMT.pomall.MaxMeld(box, maximum, caption)
    End Sub

    Friend Sub LateSetComplexValue(instance As Object, type As Type, memberName As Object, arguments As Object, argumentNames As Object, typeArguments As Object, optimisticSet As Boolean, rValueBase As Boolean)
        NewLateBinding.LateSetComplex(instance, type, DirectCast(memberName, String), DirectCast(arguments, Object()), DirectCast(argumentNames, String()), DirectCast(typeArguments, Type()), optimisticSet, rValueBase)
    End Sub

    ' A context menu's grid jobs, joined to pomall's: copy, copy as TeX, print, save as Excel.
    Friend Sub ProcessGridRange(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Sub MergeGridRange(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

    Friend Sub InvokeHelperPair(grid As Object, title As Object)
        PMT.pomall.fgDrucken(grid, title)
    End Sub

    Friend Sub InvokeHelperSecond(grid As Object, workbook As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, workbook)
    End Sub

    ' A form's first step on load: it takes its place on the screen (pomall.Zentrier).
    Friend Sub RunHelperInit(form As Object)
        PMT.pomall.Zentrier(form)
    End Sub
    Friend Function GetCellRangeAt(grid As Object, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer) As CellRange
        Return DirectCast(grid, C1FlexGridBase).GetCellRange(row1, col1, row2, col2)
    End Function

    Friend Function GetGridCellRange(grid As Object, row As Integer, col As Integer) As CellRange
        Return DirectCast(grid, C1FlexGridBase).GetCellRange(row, col)
    End Function

    Friend Sub ZoomToRectangle(flow As Object, rect As RectangleF)
        DirectCast(flow, Lassalle.Flow.AddFlow).ZoomRectangle(rect)
    End Sub

    Friend Sub ClearFlowDiagram(flow As Object)
        DirectCast(flow, Lassalle.Flow.AddFlow).Items.Clear()
    End Sub

    Friend Sub ClearGridContent(grid As Object, flags As ClearFlags)
        DirectCast(grid, C1FlexGridBase).Clear(flags)
    End Sub

    Friend Function ConvertNumberToString(value As Object) As String
        Return CStr(value)
    End Function

    Friend Function GetRangeEventNewRange(e As Object) As CellRange
        Return DirectCast(e, RangeEventArgs).NewRange
    End Function

    Friend Sub SetRangeEventCancel(e As Object, value As Boolean)
        DirectCast(e, RangeEventArgs).Cancel = value
    End Sub

    Friend Function GetValidateEditCol(e As Object) As Integer
        Return DirectCast(e, ValidateEditEventArgs).Col
    End Function

    Friend Function GetWeight(table As Object, row As Integer, col As Integer) As Single
        Return CSng(table(row, col))
    End Function

    Friend Function IsNumericValue(value As Object) As Boolean
        Return IsNumeric(value)
    End Function

    Friend Function ParseStringAsFloat(value As Object) As Single
        Return CSng(value)
    End Function

    Friend Function ParseStringToInt(value As Object) As Integer
        Return CInt(value)
    End Function


    Friend Function ShowInputBoxPrompt(prompt As Object, title As Object, defaultResponse As Object, xPos As Integer, yPos As Integer) As Object
        Return InputBox(CStr(prompt), CStr(title), CStr(defaultResponse), xPos, yPos)
    End Function

    ' The same context-menu grid jobs under the names of shortrt's pieces.
    Friend Sub ApplyHelperIndex(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Sub ApplyHelperPair(grid As Object, title As Object)
        PMT.pomall.fgDrucken(grid, title)
    End Sub

    Friend Sub ApplyHelperTarget(grid As Object, workbook As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, workbook)
    End Sub
    Friend Sub SetItemFont(a As Object, b As Object)
        DirectCast(a, Lassalle.Flow.Item).Font = DirectCast(b, System.Drawing.Font)
    End Sub

    Friend Sub SetItemThickness(a As Object, b As Single)
        DirectCast(a, Lassalle.Flow.Item).Thickness = b
    End Sub

    Friend Sub SetCellCheck2(grid As Object, row As Integer, col As Integer, value As CheckEnum)
        DirectCast(grid, C1FlexGridBase).SetCellCheck(row, col, value)
    End Sub

    Friend Function InfoColor() As Color
        Return SystemColors.Info
    End Function

    Friend Function GetFloatValue(text As Object) As Single
        Return CSng(Val(text))
    End Function

    Friend Function GetArrayValue(table As Object, row As Integer, col As Integer) As Single
        Return CSng(table(row, col))
    End Function

    Friend Sub SetArrayValue(table As Object, row As Integer, col As Integer, value As Object)
        table(row, col) = value
    End Sub

    Friend Sub DeleteSelection(flow As Object)
        DirectCast(flow, Lassalle.Flow.AddFlow).DeleteSel()
    End Sub

    Friend Function GetBagPropertyValue(prop As Object) As Object
        Return DirectCast(prop, Lassalle.Flow.PropertyItem).Value
    End Function

    Friend Function GetNodeDrawColor() As Color
        Return Color.Black
    End Function

    Friend Sub SetItemTextColor(item As Object, value As Color)
        DirectCast(item, Lassalle.Flow.Item).TextColor = value
    End Sub


    Friend Sub ShowMessage(text As Object, title As Object)
        MsgBox(text, MsgBoxStyle.OkOnly, title)
    End Sub

    ' MainForm5's context-menu grid job: save as Excel.
    Friend Sub AssignHelperValue(grid As Object, workbook As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, workbook)
    End Sub
    Friend Function GetTransparentColor() As Color
        Return Color.Transparent
    End Function

    Friend Sub SetDialogFilter(ByVal dialog As Object, ByVal filter As Object)
        ' The filter must be made of "description|pattern" pairs. A malformed string makes the
        ' setter throw ArgumentException.
        DirectCast(dialog, FileDialog).Filter = DirectCast(filter, String)
    End Sub

    Friend Sub SetItemDashStyle(ByVal target As Object, ByVal value As System.Drawing.Drawing2D.DashStyle)
        DirectCast(target, Lassalle.Flow.Item).DashStyle = value
    End Sub

    Friend Function ConvertIndexToValue(key As Integer) As String
        Return StringResources.IndexLookup.GetString(key)
    End Function

    Friend Function GetItemFont2(item As Object) As Font
        Return DirectCast(item, Lassalle.Flow.Item).Font
    End Function

    Friend Function TrimLeading(text As Object) As String
        Return LTrim(CStr(text))
    End Function

    ' A diagram item's user property by name (Properties(name)).
    Friend Function GetIntCell(table As Object, row As Integer, col As Integer) As Integer
        Return CInt(table(row, col))
    End Function

    Friend Function GetCell(table As Object, row As Integer, col As Integer) As Object
        Return table(row, col)
    End Function

    Friend Sub SetLinkArrowOrg(link As Object, value As Boolean)
        DirectCast(link, Lassalle.Flow.Link).IsArrowOrg = value
    End Sub

    Friend Sub SetLinkArrowDst(link As Object, value As Boolean)
        DirectCast(link, Lassalle.Flow.Link).IsArrowDst = value
    End Sub

    Friend Function GetZoom(flow As Object) As Single
        Return DirectCast(flow, Lassalle.Flow.AddFlow).Zoom.X
    End Function

    Friend Sub SetZoom(flow As Object, value As Single)
        DirectCast(flow, Lassalle.Flow.AddFlow).Zoom = New Lassalle.Flow.Zoom(value, value)
    End Sub

    Friend Function GetFlowNodeModel(flow As Object) As Object
        Return DirectCast(flow, Lassalle.Flow.AddFlow).NodeModel
    End Function

    Friend Function CountIntList(list As Object) As Integer
        Return DirectCast(list, List(Of Integer)).Count
    End Function

    Friend Sub SetScrollbarsDisplayMode(flow As Object, value As Lassalle.Flow.ScrollbarsDisplayMode)
        DirectCast(flow, Lassalle.Flow.AddFlow).ScrollbarsDisplayMode = value
    End Sub

    Friend Sub PrintFlowDiagram(printer As Object, flow As Object)
        DirectCast(printer, Lassalle.PrnFlow.PrnFlow).Print(DirectCast(flow, Lassalle.Flow.AddFlow))
    End Sub

    Friend Sub SetDialogDefaultExt(dialog As Object, value As Object)
        DirectCast(dialog, FileDialog).DefaultExt = CStr(value)
    End Sub

    Friend Sub SetCanMultiLink(flow As Object, value As Boolean)
        DirectCast(flow, Lassalle.Flow.AddFlow).CanMultiLink = value
    End Sub

    Friend Sub SetCanDrawNode(flow As Object, value As Boolean)
        DirectCast(flow, Lassalle.Flow.AddFlow).CanDrawNode = value
    End Sub

    Friend Sub SetCanDrawLink(flow As Object, value As Boolean)
        DirectCast(flow, Lassalle.Flow.AddFlow).CanDrawLink = value
    End Sub

    Friend Sub SetAutoScroll(control As Object, value As Boolean)
        DirectCast(control, ScrollableControl).AutoScroll = value
    End Sub

    Friend Function ResolveViewValue(value As Object) As Object
        Return value
    End Function

    Friend Function ConvertViaHelper(value As Object) As Object
        Return value
    End Function

    ' MainForm5's context-menu copy jobs: the grid as text, and as a TeX table.
    Friend Sub ApplyGridRange(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Sub ResizeGridRange(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

    Friend Sub RedrawControl(control As Object)
        DirectCast(control, Control).Refresh()
    End Sub

    Friend Sub OpenFileForAccess(fileNumber As Integer, path As Object, mode As OpenMode, access As OpenAccess, share As OpenShare, recordLength As Integer)
        FileOpen(fileNumber, CStr(path), mode, access, share, recordLength)
    End Sub

    Friend Function NextFreeFileNumber() As Integer
        Return FreeFile()
    End Function


    Friend Sub BeginFlowUpdate(flow As Object)
        DirectCast(flow, Control).SuspendLayout()
    End Sub

    Friend Sub EndFlowUpdate(flow As Object)
        DirectCast(flow, Control).ResumeLayout()
        DirectCast(flow, Control).Refresh()
    End Sub
    Friend Sub BeginInitObject(a As Object)
        DirectCast(a, System.ComponentModel.ISupportInitialize).BeginInit()
    End Sub

    Friend Sub DisposeComponent(target As Object)
        DirectCast(target, IDisposable).Dispose()
    End Sub

    Friend Function GetAnimationLoad(target As Object) As Object
        Return DirectCast(target, C1.Win.Chart.FlexChart).AnimationLoad
    End Function

    Friend Function GetAnimationUpdate(target As Object) As Object
        Return DirectCast(target, C1.Win.Chart.FlexChart).AnimationUpdate
    End Function

    Friend Function GetListCount(target As System.Collections.ICollection) As Integer
        Return target.Count
    End Function

    Friend Sub SetAnimationDirection(target As Object, value As C1.Chart.AnimationDirection)
        DirectCast(target, C1.Chart.AnimationLoadOptions).Direction = value
    End Sub

    Friend Sub SetAnimationSettings(target As Object, value As C1.Chart.AnimationSettings)
        DirectCast(target, C1.Win.Chart.FlexChart).AnimationSettings = value
    End Sub

    Friend Sub SetDock(target As Object, value As DockStyle)
        DirectCast(target, Control).Dock = value
    End Sub

    Friend Sub SetGridDefinition(a As Object, b As Object)
        DirectCast(a, C1.Win.C1Sizer.C1Sizer).GridDefinition = DirectCast(b, String)
    End Sub

    Friend Sub SetLocation(target As Object, value As Point)
        DirectCast(target, Control).Location = value
    End Sub

    Friend Sub SetMenuItemCheckState(target As Object, value As CheckState)
        DirectCast(target, ToolStripMenuItem).CheckState = value
    End Sub

    Friend Sub SetName(target As Object, value As Object)
        DirectCast(target, Control).Name = DirectCast(value, String)
    End Sub

    Friend Sub SetSize(target As Object, value As Size)
        DirectCast(target, Control).Size = value
    End Sub

    Friend Sub SetTabIndex(target As Object, value As Integer)
        DirectCast(target, Control).TabIndex = value
    End Sub

    Friend Sub AddControlAt(controls As Object, control As Object, column As Integer, row As Integer)
        DirectCast(controls, TableLayoutControlCollection).Add(DirectCast(control, Control), column, row)
    End Sub

    Friend Sub AutoSizeColumn(grid As Object, col As Integer)
        DirectCast(grid, C1FlexGridBase).AutoSizeCol(col)
    End Sub

    Friend Sub CallLateBound(instance As Object, type As Type, memberName As Object, arguments As Object, argumentNames As Object, typeArguments As Object, copyBack As Object, ignoreReturn As Boolean)
        NewLateBinding.LateCall(instance, type, CStr(memberName), DirectCast(arguments, Object()), DirectCast(argumentNames, String()), DirectCast(typeArguments, Type()), DirectCast(copyBack, Boolean()), ignoreReturn)
    End Sub

    Friend Function GetLateBound(instance As Object, type As Type, memberName As Object, arguments As Object, argumentNames As Object, typeArguments As Object, copyBack As Object) As Object
        Return NewLateBinding.LateGet(instance, type, CStr(memberName), DirectCast(arguments, Object()), DirectCast(argumentNames, String()), DirectCast(typeArguments, Type()), DirectCast(copyBack, Boolean()))
    End Function

    Friend Sub SetLateBound(instance As Object, type As Type, memberName As Object, arguments As Object, argumentNames As Object, typeArguments As Object)
        NewLateBinding.LateSet(instance, type, CStr(memberName), DirectCast(arguments, Object()), DirectCast(argumentNames, String()), DirectCast(typeArguments, Type()))
    End Sub

    Friend Sub SetLateBoundComplex(instance As Object, type As Type, memberName As Object, arguments As Object, argumentNames As Object, typeArguments As Object, optimisticSet As Boolean, rValueBase As Boolean)
        NewLateBinding.LateSetComplex(instance, type, CStr(memberName), DirectCast(arguments, Object()), DirectCast(argumentNames, String()), DirectCast(typeArguments, Type()), optimisticSet, rValueBase)
    End Sub

    Friend Sub ClearDictionary(dictionary As Object)
        DirectCast(dictionary, System.Collections.IDictionary).Clear()
    End Sub

    Friend Function GetDictionaryCount(dictionary As Object) As Integer
        Return DirectCast(dictionary, System.Collections.ICollection).Count
    End Function

    Friend Sub CloseTextWriter(writer As Object)
        DirectCast(writer, System.IO.TextWriter).Close()
    End Sub

    Friend Function ConcatThreeTexts(first As Object, second As Object, third As Object) As Object
        Return CStr(first) & CStr(second) & CStr(third)
    End Function

    Friend Function ConcatFourTexts(first As Object, second As Object, third As Object, fourth As Object) As Object
        Return CStr(first) & CStr(second) & CStr(third) & CStr(fourth)
    End Function

    Friend Function ConcatTextArray(parts As Object) As String
        Return String.Concat(DirectCast(parts, String()))
    End Function

    Friend Sub EndInitComponent(component As Object)
        DirectCast(component, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    ' A text cut or padded to the given width.
    Friend Function FitText(text As Object, width As Integer) As String
        Return Left(CStr(text) & Space(width), width)
    End Function

    Friend Function LeftPadText(text As Object, width As Integer) As String
        Return CStr(text).PadLeft(width)
    End Function

    Friend Function RightPadText(text As Object, width As Integer) As String
        Return CStr(text).PadRight(width)
    End Function

    Friend Sub ForwardToExternalHandler(form As Object)
        PMT.pomall.Zentrier(form)
    End Sub

    Friend Function GetColumnItem(cols As Object, index As Integer) As Column
        Return DirectCast(cols, ColumnCollection)(index)
    End Function

    Friend Function GetColumnsCount(cols As Object) As Integer
        Return DirectCast(cols, ColumnCollection).Count
    End Function

    Friend Sub SetColumnsCount(cols As Object, value As Integer)
        DirectCast(cols, ColumnCollection).Count = value
    End Sub

    Friend Function GetRowsCount(rows As Object) As Integer
        Return DirectCast(rows, RowCollection).Count
    End Function

    Friend Sub SetRowsCount(rows As Object, value As Integer)
        DirectCast(rows, RowCollection).Count = value
    End Sub

    Friend Function GetRangeOfCells(grid As Object, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer) As CellRange
        Return DirectCast(grid, C1FlexGridBase).GetCellRange(row1, col1, row2, col2)
    End Function

    Friend Function GetDirectoryOfPath(path As Object) As String
        Return System.IO.Path.GetDirectoryName(CStr(path))
    End Function

    Friend Function GetFileStemName(path As Object) As String
        Return System.IO.Path.GetFileNameWithoutExtension(CStr(path))
    End Function

    Friend Function GetTextLength(text As Object) As Integer
        Return Len(CStr(text))
    End Function

    Friend Function GetToolTip(chart As Object) As Object
        Return DirectCast(chart, C1.Win.Chart.FlexChart).ToolTip
    End Function

    ' Too small / too large a count (MainForm3, DiagramForm): pomall's messages.
    Friend Sub InvokeIndexedItem(box As Object, maximum As Integer, caption As Object)
        PMT.pomall.MaxMeld(box, maximum, caption)
    End Sub

    ' The grid jobs of MainForm3's context menu.
    Friend Sub InvokeLateBoundCall(grid As Object, title As Object)
        PMT.pomall.fgDrucken(grid, title)
    End Sub

    Friend Sub InvokeLateBoundPair(grid As Object, workbook As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, workbook)
    End Sub

    Friend Sub InvokeLateBoundRange(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Sub SetLateBoundRange(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

    Friend Sub RunSharedInitializer()
        PMT.pomall.UpdateClsMenuRendererColors()
    End Sub

    Friend Sub InvokeSharedHandler(chart As Object)
        PMT.pomall.FlexchartStil(chart)
    End Sub

    Friend Sub ResumeLayoutWithFlag(control As Object, performLayout As Boolean)
        DirectCast(control, Control).ResumeLayout(performLayout)
    End Sub

    Friend Sub RunControlLayout(control As Object)
        DirectCast(control, Control).PerformLayout()
    End Sub

    Friend Sub SuspendTabLayout(control As Object)
        DirectCast(control, Control).SuspendLayout()
    End Sub

    Friend Sub SetAnchor(control As Object, value As AnchorStyles)
        DirectCast(control, Control).Anchor = value
    End Sub

    Friend Sub SetImeMode(control As Object, value As ImeMode)
        DirectCast(control, Control).ImeMode = value
    End Sub

    Friend Sub SetPadding(control As Object, value As Padding)
        DirectCast(control, Control).Padding = value
    End Sub

    Friend Sub SetTabStop(control As Object, value As Boolean)
        DirectCast(control, Control).TabStop = value
    End Sub

    Friend Sub SetSelectedTabIndex(tabs As Object, value As Integer)
        DirectCast(tabs, TabControl).SelectedIndex = value
    End Sub

    Friend Sub SetCheckFileExists(dialog As Object, value As Boolean)
        DirectCast(dialog, FileDialog).CheckFileExists = value
    End Sub

    Friend Sub SetDialogDefaultExtension(dialog As Object, value As Object)
        DirectCast(dialog, FileDialog).DefaultExt = CStr(value)
    End Sub

    Friend Function ResolveLocalizedText(key As Integer) As String
        Return StringResources.IndexLookup.GetString(key)
    End Function

    ' Options of the discrete location screen (MainForm4): show the network, keep data as XML,
    ' highlight the chosen cells, allow the network editor.
    Public ShowNetwork As Boolean
    Public UseXmlFormat As Boolean
    Public HighlightCells As Boolean
    Public EditorEnabled As Boolean

    Friend Function GetLookupItem(key As Integer) As String
        Return StringResources.IndexLookup.GetString(key)
    End Function

    Friend Function GetMatrixCell(table As Object, row As Integer, col As Integer) As Single
        Return CSng(table(row, col))
    End Function

    Friend Sub SetMatrixCell(table As Object, row As Integer, col As Integer, value As Object)
        table(row, col) = value
    End Sub

    Friend Function GetArrayValue2D(table As Object, row As Integer, col As Integer) As Object
        Return table(row, col)
    End Function

    Friend Sub SetArrayValue2D(table As Object, row As Integer, col As Integer, value As Object)
        table(row, col) = value
    End Sub

    Friend Sub SetSingleArrayItem(table As Object, row As Integer, col As Integer, value As Object)
        table(row, col) = CSng(value)
    End Sub

    Friend Function GetRankValue(table As Object, row As Integer, col As Integer) As Integer
        Return CInt(table(row, col))
    End Function

    ' Reading an XML data file (flabgl).
    Friend Sub LoadXmlFile(document As Object, path As Object)
        DirectCast(document, System.Xml.XmlDocument).Load(CStr(path))
    End Sub

    Friend Function GetRootElement(document As Object) As System.Xml.XmlElement
        Return DirectCast(document, System.Xml.XmlDocument).DocumentElement
    End Function

    Friend Function SelectFirstNode(node As Object, xpath As Object) As System.Xml.XmlNode
        Return DirectCast(node, System.Xml.XmlNode).SelectSingleNode(CStr(xpath))
    End Function

    Friend Function GetChildNodes(node As Object) As System.Xml.XmlNodeList
        Return DirectCast(node, System.Xml.XmlNode).ChildNodes
    End Function

    Friend Function GetNodeAt(nodes As Object, index As Integer) As System.Xml.XmlNode
        Return DirectCast(nodes, System.Xml.XmlNodeList)(index)
    End Function

    Friend Function GetInnerText(node As Object) As String
        Return DirectCast(node, System.Xml.XmlNode).InnerText
    End Function

    Friend Function GetNodeName(node As Object) As String
        Return DirectCast(node, System.Xml.XmlNode).Name
    End Function

    Friend Function LeftJustify(text As Object, width As Integer) As String
        Return CStr(text).PadRight(width)
    End Function

    Friend Function RightJustify(text As Object, width As Integer) As String
        Return CStr(text).PadLeft(width)
    End Function

    Friend Sub EndInitialization(component As Object)
        DirectCast(component, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    Friend Function ShowDialogOwned(dialog As Object, owner As Object) As DialogResult
        ' A file dialog or a form, shown with its owner.
        Return dialog.ShowDialog(DirectCast(owner, IWin32Window))
    End Function

    Friend Sub SetToolStripImageScale(strip As Object, value As Size)
        DirectCast(strip, ToolStrip).ImageScalingSize = value
    End Sub

    Friend Function GetGridCell(grid As Object, row As Integer, col As Integer) As Object
        Return DirectCast(grid, C1FlexGridBase)(row, col)
    End Function

    Friend Function GetCellStyleByName(styles As Object, name As Object) As CellStyle
        Return DirectCast(styles, CellStyleCollection)(CStr(name))
    End Function

    Friend Function ConvertToStr(value As Object) As String
        Return CStr(value)
    End Function

    Friend Function ComputeLayoutScale(text As Object) As Single
        Return CSng(text)
    End Function

    Friend Function TransformViaHelper(value As Object) As Object
        Return value
    End Function

    Friend Function ReadHelperValue(value As Object) As Object
        Return value
    End Function

    Friend Function ReadHelperDouble(text As Object) As Double
        Return CDbl(text)
    End Function

    Friend Function FloatToText(value As Object) As String
        Return CStr(value)
    End Function

    Friend Function DFF1(value As Object) As Double
        Return Val(value)
    End Function

    Friend Sub SetVisible(control As Object, value As Boolean)
        DirectCast(control, Control).Visible = value
    End Sub

    Friend Sub SetTabPageVisualStyleBackColor(page As Object, value As Boolean)
        DirectCast(page, TabPage).UseVisualStyleBackColor = value
    End Sub

    Friend Function GetParentDirectory(path As Object) As String
        Return System.IO.Path.GetDirectoryName(CStr(path))
    End Function

    Friend Function GetFileStem(path As Object) As String
        Return System.IO.Path.GetFileNameWithoutExtension(CStr(path))
    End Function

    Friend Function GetFolderPath(folder As Environment.SpecialFolder) As String
        Return Environment.GetFolderPath(folder)
    End Function

    Friend Sub ClearGridContents(grid As Object)
        DirectCast(grid, C1FlexGridBase).Clear(ClearFlags.Content)
    End Sub

    Friend Function TrimWhitespace(text As Object) As String
        Return Trim(CStr(text))
    End Function

    Friend Sub SuspendLayoutOfControl(control As Object)
        DirectCast(control, Control).SuspendLayout()
    End Sub

    Friend Sub PerformContentLayout(control As Object)
        DirectCast(control, Control).PerformLayout()
    End Sub

    Friend Sub SetTextReadOnly(box As Object, value As Boolean)
        DirectCast(box, TextBoxBase).ReadOnly = value
    End Sub

    Friend Sub SetRowsDefaultSize(rows As Object, value As Integer)
        DirectCast(rows, RowCollection).DefaultSize = value
    End Sub

    Friend Sub SetMainMenuStrip(form As Object, strip As Object)
        DirectCast(form, Form).MainMenuStrip = DirectCast(strip, MenuStrip)
    End Sub

    Friend Sub SetIsXSizeable(item As Object, value As Boolean)
        item.XSizeable = value
    End Sub

    Friend Sub SetIsYSizeable(item As Object, value As Boolean)
        item.YSizeable = value
    End Sub

    Friend Sub SetIsStretchable(item As Object, value As Boolean)
        DirectCast(item, Lassalle.Flow.Link).Stretchable = value
    End Sub

    Friend Sub SetIsSelectable(item As Object, value As Boolean)
        DirectCast(item, Lassalle.Flow.Item).IsSelectable = value
    End Sub

    Friend Sub SetGridStyle(flow As Object, value As Lassalle.Flow.GridStyle)
        DirectCast(flow, Lassalle.Flow.AddFlow).GridStyle = value
    End Sub

    Friend Function IsFocused(control As Object) As Boolean
        Return DirectCast(control, Control).Focused
    End Function

    Friend Function GetDefaultFillColor() As Color
        Return Color.White
    End Function

    Friend Sub CloseWindow(form As Object)
        DirectCast(form, Form).Close()
    End Sub

    Friend Sub ApplyFlowDefaults(chart As Object)
        PMT.pomall.FlexchartStil(chart)
    End Sub

    Friend Sub ApplyDefaultLayout(form As Object)
        PMT.pomall.Zentrier(form)
    End Sub

    ' flabgl's grid jobs: copy with counts, save as Excel.
    Friend Sub ApplyHelperOffset(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Sub SetHelperTarget(grid As Object, workbook As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, workbook)
    End Sub

    Friend Sub PrintToFile(fileNumber As Integer, text As String)
        Print(fileNumber, text)
    End Sub
    Friend Sub ApplyControlLayout(target As Object)
        ' Same effect as PerformControlLayout.
        DirectCast(target, System.Windows.Forms.Control).PerformLayout()
    End Sub

    Friend Function ConvertToDouble(value As Object) As Double
        ' CDbl parses strings with the current culture and throws on text that isn't numeric.
        ' Nothing gives 0.
        Return CDbl(value)
    End Function

    Friend Function GetArrayLength(values As Array) As Integer
        Return values.Length
    End Function

    Friend Sub SetItemZOrder(a As Object, b As Integer)
        DirectCast(a, Lassalle.Flow.Item).ZOrder = b
    End Sub

    Friend Function ShowDialogWithOwner(ByVal dialog As Object, ByVal owner As Object) As DialogResult
        Return DirectCast(dialog, CommonDialog).ShowDialog(DirectCast(owner, IWin32Window))
    End Function

    Friend Sub WriteLineToWriter(writer As Object, text As Object)
        DirectCast(writer, System.IO.TextWriter).WriteLine(CStr(text))
    End Sub

    Friend Sub StartInitialize(component As Object)
        DirectCast(component, System.ComponentModel.ISupportInitialize).BeginInit()
    End Sub

    Friend Sub SetActiveColumn(grid As Object, col As Integer)
        DirectCast(grid, C1FlexGridBase).Col = col
    End Sub

    Friend Sub SetActiveRow(grid As Object, row As Integer)
        DirectCast(grid, C1FlexGridBase).Row = row
    End Sub

    ' Puts the grid's cursor on the cell.
    Friend Sub SetCellPosition(grid As Object, row As Integer, col As Integer)
        DirectCast(grid, C1FlexGridBase).Row = row
        DirectCast(grid, C1FlexGridBase).Col = col
    End Sub

    Friend Sub ClearAddFlow(flow As Object)
        DirectCast(flow, Lassalle.Flow.AddFlow).Items.Clear()
    End Sub

    Friend Sub ClearItems(items As Object)
        items.Clear()
    End Sub

    Friend Sub SetItemXSizeable(item As Object, value As Boolean)
        item.XSizeable = value
    End Sub

    Friend Sub SetItemYSizeable(item As Object, value As Boolean)
        item.YSizeable = value
    End Sub

    Friend Function RoundUp(value As Double) As Double
        Return Math.Ceiling(value)
    End Function

    Friend Function FindCellRange(grid As Object, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer) As CellRange
        Return DirectCast(grid, C1FlexGridBase).GetCellRange(row1, col1, row2, col2)
    End Function

    Friend Sub SetCaptionShapeFamily(caption As Object, value As Lassalle.Flow.ShapeFamily)
        caption.ShapeFamily = value
    End Sub

    Friend Function PadLeftText(text As Object, width As Integer) As String
        Return CStr(text).PadLeft(width)
    End Function

    Friend Function SpaceString(count As Integer) As String
        Return Space(count)
    End Function

    Friend Sub AddFlowCaption(flow As Object, caption As Object)
        DirectCast(flow, Lassalle.Flow.AddFlow).AddCaption(DirectCast(caption, Lassalle.Flow.Caption))
    End Sub

    Friend Sub SetTextAlignment(column As Object, value As TextAlignEnum)
        DirectCast(column, Column).TextAlign = value
    End Sub

    Friend Sub SetFixedTextAlignment(column As Object, value As TextAlignEnum)
        DirectCast(column, Column).TextAlignFixed = value
    End Sub

    Friend Sub SetPageUnit(flow As Object, value As GraphicsUnit)
        flow.PageUnit = value
    End Sub

    Friend Sub SetPageScale(flow As Object, value As Single)
        flow.PageScale = value
    End Sub

    Friend Sub SetGridSize(flow As Object, value As Size)
        DirectCast(flow, Lassalle.Flow.AddFlow).GridSize = value
    End Sub

    Friend Sub SetGridDraw(flow As Object, value As Boolean)
        DirectCast(flow, Lassalle.Flow.AddFlow).GridDraw = value
    End Sub

    Friend Sub SetGridColor(flow As Object, value As Color)
        DirectCast(flow, Lassalle.Flow.AddFlow).GridColor = value
    End Sub

    Friend Sub SetBackMode(item As Object, value As Lassalle.Flow.BackMode)
        item.BackMode = value
    End Sub

    Friend Function GetClientRectangle(control As Object) As Rectangle
        Return DirectCast(control, Control).ClientRectangle
    End Function

    Friend Function GetControlBounds(control As Object) As Rectangle
        Return DirectCast(control, Control).Bounds
    End Function

    Friend Sub ShowHelpNavigation(parent As Object, url As Object, navigator As HelpNavigator, parameter As Object)
        Help.ShowHelp(DirectCast(parent, Control), CStr(url), navigator, parameter)
    End Sub

    Friend Sub SetColumnSize(column As Object, value As Integer)
        column.Size = value
    End Sub

    Friend Sub SetFormIdentifier(form As Object, value As Object)
        DirectCast(form, Form).Name = CStr(value)
    End Sub

    Friend Sub ResumeControlLayoutDeferred(control As Object, performLayout As Boolean)
        DirectCast(control, Control).ResumeLayout(performLayout)
    End Sub

    Friend Sub RefreshControlLayout(control As Object)
        DirectCast(control, Control).PerformLayout()
    End Sub

    Friend Function GetLarger(first As Integer, second As Integer) As Integer
        Return Math.Max(first, second)
    End Function

    Friend Function GetLargerValue(first As Single, second As Single) As Single
        Return Math.Max(first, second)
    End Function

    Friend Function CopyString(text As Object) As String
        Return CStr(text)
    End Function

    Friend Function GetHelperResult(value As Object) As Object
        Return value
    End Function

    Friend Function GetDirectoryPath(path As Object) As String
        Return System.IO.Path.GetDirectoryName(CStr(path))
    End Function

    ' Too many / too few places (MainForm4): pomall's messages.
    Friend Sub ForwardCellUpdate(box As Object, maximum As Integer, caption As Object)
        PMT.pomall.MaxMeld(box, maximum, caption)
    End Sub

    Friend Sub ForwardCellValue(box As Object, minimum As Integer, caption As Object)
        PMT.pomall.MinMeld(box, minimum, caption)
    End Sub

    Friend Sub ProcessFlowControl(form As Object)
        PMT.pomall.Zentrier(form)
    End Sub

    ' MainForm4's grid jobs: copy, copy as TeX, save as Excel, print.
    Friend Sub MoveItem(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Sub ResizeItem(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

    Friend Sub AssignObject(grid As Object, workbook As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, workbook)
    End Sub

    Friend Sub InvokeHelperAction(grid As Object, title As Object)
        PMT.pomall.fgDrucken(grid, title)
    End Sub

End Module
End Namespace
