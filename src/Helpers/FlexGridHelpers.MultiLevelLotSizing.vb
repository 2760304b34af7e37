Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow
Imports System.Drawing.Imaging

Namespace Helpers
''' <summary>
''' One-line helpers the lot-sizing and MRP screens call and no piece in the build held.
''' </summary>
Partial Module FlexGridHelpers

#Region "String pool"
    Friend Function GetObjectByIndex(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function
#End Region

#Region "Controls"
    ''' <summary>Gives a FlexChart the program's look (pomall.FlexchartStil).</summary>
    Friend Sub ResetControl(ByVal chart As Object)
        PMT.pomall.FlexchartStil(chart)
    End Sub

    Friend Function GetDefaultWindowColor() As Color
        Return SystemColors.Window
    End Function

    ''' <summary>Writes a number into a text box in the given format.</summary>
    Friend Sub SetHelperValue(ByVal target As Object, ByVal value As Object, ByVal fmt As String)
        target.Text = Format(value, fmt)
    End Sub

    ''' <summary>Puts a count box back to its limit and says why.</summary>
    Friend Sub SetLowerLimit(ByVal box As Object, ByVal limit As Integer, ByVal message As Object)
        MsgBox(message, MsgBoxStyle.Information)
        box.Text = CStr(limit)
    End Sub

    Friend Sub SetUpperLimit(ByVal box As Object, ByVal limit As Integer, ByVal message As Object)
        MsgBox(message, MsgBoxStyle.Information)
        box.Text = CStr(limit)
    End Sub

    Friend Sub ShowControlHelp(ByVal parent As Object, ByVal url As Object)
        Help.ShowHelp(DirectCast(parent, Control), DirectCast(url, String))
    End Sub

    Friend Sub ShowControlHelpTopic(ByVal parent As Object, ByVal url As Object, ByVal navigator As HelpNavigator, ByVal param As Object)
        Help.ShowHelp(DirectCast(parent, Control), DirectCast(url, String), navigator, param)
    End Sub
#End Region

#Region "Grid jobs of the context menus (pomall)"
    ''' <summary>Saves the grid as an Excel file (pomall.fgAlsExcelSpeichern).</summary>
    Friend Sub BindHandler(ByVal grid As Object, ByVal title As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, title)
    End Sub

    ''' <summary>Prints the grid (pomall.fgDrucken).</summary>
    Friend Sub UnbindHandler(ByVal grid As Object, ByVal title As Object)
        PMT.pomall.fgDrucken(grid, title)
    End Sub

    ''' <summary>Copies rows x columns of the grid to the clipboard (pomall.fgKopieren).</summary>
    Friend Sub SetGridCell(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    ''' <summary>Copies rows x columns of the grid to the clipboard as a TeX table (pomall.fgKopierenTex).</summary>
    Friend Sub SetGridRange(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

    Friend Sub FillFlexGrid(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Sub RefreshFlexGrid(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

    Friend Sub ClearFlexGridFormat(ByVal grid As Object, ByVal title As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, title)
    End Sub

    Friend Sub SetFlexGridFormat(ByVal grid As Object, ByVal title As Object)
        PMT.pomall.fgDrucken(grid, title)
    End Sub

    ''' <summary>Saves a control's grid as an Excel file (pomall.fgAlsExcelSpeichern).</summary>
    Friend Sub ExportToExcel(ByVal target As Object)
        PMT.pomall.fgAlsExcelSpeichern(target, "")
    End Sub
#End Region

#Region "Written again from other classes' helper pieces"
    ' As PMT/RCPSPinventory.GanttAccessors.vb
    Friend Function GetBmpImageFormat() As Object
        Return System.Drawing.Imaging.ImageFormat.Bmp
    End Function

    ' As PMT/RCPSPinventory.GanttAccessors.vb
    Friend Function GetControlHandle(target As Object) As IntPtr
        Return DirectCast(target, Control).Handle
    End Function

    ' As PMT/NewsVenderVertragRuecknahme.ControlHelpers.vb
    Friend Function GetControlHeight(control As Object) As Integer
        Return DirectCast(control, Control).Height
    End Function

    ' As PMT/QualKon.ControlWrappers.vb
    Friend Function GetControlVisible(ByVal control As Object) As Boolean
        Return DirectCast(control, Control).Visible
    End Function

    ' As PMT/NewsVenderVertragRuecknahme.ControlHelpers.vb
    Friend Function GetControlWidth(control As Object) As Integer
        Return DirectCast(control, Control).Width
    End Function

    ' As PMT/rcpsp.GanttWrappers.vb
    Friend Function GetFilterIndex(a As Object) As Integer
        ' FilterIndex is 1-based, so the first entry in the filter list is 1, not 0.
        Return DirectCast(a, System.Windows.Forms.FileDialog).FilterIndex
    End Function

    ' As PMT/RCPSPinventory.GanttAccessors.vb
    Friend Function GetGifImageFormat() As Object
        Return System.Drawing.Imaging.ImageFormat.Gif
    End Function

    ' As PMT/RCPSPinventory.GanttAccessors.vb
    Friend Function GetJpegImageFormat() As Object
        Return System.Drawing.Imaging.ImageFormat.Jpeg
    End Function

    ' As PMT/RCPSPinventory.GanttAccessors.vb
    Friend Function GetPngImageFormat() As Object
        Return System.Drawing.Imaging.ImageFormat.Png
    End Function

    ' As PMT/rcpsp.GanttWrappers.vb
    Friend Function GetSourceControl(a As Object) As Object
        ' SourceControl is Nothing when the menu was not opened from a control. Callers passing
        ' the result on must handle that case.
        Return DirectCast(a, System.Windows.Forms.ContextMenuStrip).SourceControl
    End Function

    ' As PMT/Uniloc.SharedHelpers.vb
    Friend Function GetWmfImageFormat() As Object
    	Return System.Drawing.Imaging.ImageFormat.Wmf
    End Function

    ' As PMT/Uniloc.SharedHelpers.vb
    Friend Sub PrintFlow(ByVal target As Object, ByVal flow As Object)
    	DirectCast(target, Lassalle.PrnFlow.PrnFlow).Print(DirectCast(flow, Lassalle.Flow.AddFlow))
    End Sub

    ' As PMT/RCPSPinventory.GanttAccessors.vb
    Friend Function PutMetafileOnClipboard(hWnd As IntPtr, metafile As Object) As Boolean
        Clipboard.SetImage(DirectCast(metafile, System.Drawing.Imaging.Metafile))
        Return True
    End Function

    ' As PMT/rcpsp.GanttWrappers.vb
    Friend Sub SetCheckPathExists(a As Object, b As Boolean)
        DirectCast(a, System.Windows.Forms.FileDialog).CheckPathExists = b
    End Sub

    ' As PMT/QualKon.ControlWrappers.vb
    Friend Sub SetFileDialogDefaultExt(ByVal dialog As Object, ByVal extension As Object)
        ' Give the extension without a leading dot. It is appended only when the typed name
        ' has no extension.
        DirectCast(dialog, FileDialog).DefaultExt = DirectCast(extension, String)
    End Sub

    ' As PMT/QualKon.ControlWrappers.vb
    Friend Sub SetFileDialogFilter(ByVal dialog As Object, ByVal filter As Object)
        ' The filter is description and pattern pairs joined by "|", for example
        ' "Images|*.png|All|*.*". An odd number of parts throws ArgumentException.
        DirectCast(dialog, FileDialog).Filter = DirectCast(filter, String)
    End Sub

    ' As PMT/rcpsp.GanttWrappers.vb
    Friend Sub SetFitToPage(a As Object, b As Boolean)
        DirectCast(a, Lassalle.PrnFlow.PrnFlow).FitToPage = b
    End Sub

    ' As PMT/rcpsp.GanttWrappers.vb
    Friend Sub SetItemSelected(a As Object, b As Boolean)
        DirectCast(a, Lassalle.Flow.Item).Selected = b
    End Sub

    ' As PMT/rcpsp.GanttWrappers.vb
    Friend Sub SetRestoreDirectory(a As Object, b As Boolean)
        DirectCast(a, System.Windows.Forms.FileDialog).RestoreDirectory = b
    End Sub

    ' As PMT/rcpsp.GanttWrappers.vb
    Friend Sub SetValidateNames(a As Object, b As Boolean)
        DirectCast(a, System.Windows.Forms.FileDialog).ValidateNames = b
    End Sub

    ' As PMT/RCPSPinventory.GanttAccessors.vb
    Friend Function SizeToSizeF(value As Size) As SizeF
        Return value
    End Function

    ' As PMT/rcpsp.GanttWrappers.vb
    Friend Function StartProcess(a As Object) As Object
        ' Process.Start returns Nothing when no new process is started, for example when a
        ' document is handed to an instance that is already running. Callers must not assume a
        ' Process object.
        Return System.Diagnostics.Process.Start(DirectCast(a, String))
    End Function
#End Region

#Region "String pool (more names)"
    Friend Function CreateItemByIndex(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Function SprichWort(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function
#End Region

#Region "Forms, dialogs and diagrams"
    ''' <summary>Places and sizes a module form as the program does (pomall.Zentrier).</summary>
    Friend Sub PrepareForm(ByVal form As Object)
        PMT.pomall.Zentrier(form)
    End Sub

    Friend Function GetDialogFileName(ByVal dialog As Object) As Object
        Return DirectCast(dialog, FileDialog).FileName
    End Function

    Friend Sub SetDialogFileName(ByVal dialog As Object, ByVal name As Object)
        DirectCast(dialog, FileDialog).FileName = CStr(name)
    End Sub

    Friend Function GetGridColumns(ByVal grid As Object) As Object
        Return grid.Cols
    End Function

    ''' <summary>A number read back from a data file, handed on as text.</summary>
    Friend Function ResolveWithHelper(ByVal value As Object) As String
        Return CStr(value)
    End Function

    Friend Sub PageSetup2(ByVal printer As Object)
        DirectCast(printer, Lassalle.PrnFlow.PrnFlow).PageSetup()
    End Sub

    Friend Function ExportMetafile2(ByVal flow As Object, ByVal selectedOnly As Boolean, ByVal emfPlus As Boolean, ByVal dual As Boolean) As Object
        Return DirectCast(flow, Lassalle.Flow.AddFlow).ExportMetafile(selectedOnly, emfPlus, dual)
    End Function
#End Region

#Region "Grid jobs of the context menus (more names)"
    Friend Sub ApplyGridOption(ByVal grid As Object, ByVal title As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, title)
    End Sub

    Friend Sub ApplyGridFormat(ByVal grid As Object, ByVal title As Object)
        PMT.pomall.fgDrucken(grid, title)
    End Sub

    Friend Sub MergeGridCells(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub
#End Region
#Region "Buttons"
    Friend Function ShowCommonDialog(ByVal dialog As Object, ByVal owner As Object) As DialogResult
        Return DirectCast(dialog, CommonDialog).ShowDialog(DirectCast(owner, IWin32Window))
    End Function

    ''' <summary>A flat button shows a thicker border while the mouse is over it.</summary>
    Friend Sub Button_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        DirectCast(sender, Button).FlatAppearance.BorderSize = 2
    End Sub

    Friend Sub Button_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        DirectCast(sender, Button).FlatAppearance.BorderSize = 1
    End Sub
#End Region
#Region "Written again from other classes' helper pieces"
    ' As PMT/Uniloc.SharedHelpers.vb
    Friend Function GetAliceBlueColor() As Color
    	Return Color.AliceBlue
    End Function

    ' As PMT/TraSub1.DesignerHelpers.vb
    Friend Function GetCellBorder(style As Object) As Object
        Return DirectCast(style, C1.Win.C1FlexGrid.CellStyle).Border
    End Function

    ' As PMT/TraSub1.DesignerHelpers.vb
    Friend Function GetClientSize(control As Object) As Size
        Return DirectCast(control, Control).ClientSize
    End Function

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Function GetColumnAt(cols As Object, index As Integer) As Object
        Return DirectCast(cols, ColumnCollection).Item(index)
    End Function

    ' As PMT/TraSub1.DesignerHelpers.vb
    Friend Function GetEmptyAreaStyle(styles As Object) As Object
        Return DirectCast(styles, C1.Win.C1FlexGrid.CellStyleCollection).EmptyArea
    End Function

    ' As PMT/QualKon.ControlWrappers.vb
    Friend Function GetGridStyles(ByVal grid As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).Styles
    End Function

    ' As SystemInventory/BigNumberMath.4.vb
    Friend Function GetPropertyValue(ByVal a As Object, ByVal b As Object) As Object
        Return CType(a, System.Management.ManagementBaseObject).Item(CType(b, String))
    End Function

    ' As PMT/DISPOSTF.DesignerHelpers.vb
    Friend Function GetResourceByIndex(index As Integer) As Object
        Return StringResources.IndexLookup.LBWVlwKjXnk(index)
    End Function

    ' As PMT/QualKon.ControlWrappers.vb
    Friend Function GetToolStripFont(ByVal toolStrip As Object) As Object
        Return DirectCast(toolStrip, ToolStrip).Font
    End Function

    ' As PMT/QualKon.ControlWrappers.vb
    Friend Sub SetCellBackColor(ByVal style As Object, ByVal color As Color)
        DirectCast(style, CellStyle).BackColor = color
    End Sub

    ' As PMT/FlowGG1BL.ChartWrappers.vb
    Friend Sub SetColumnCollectionCount(ByVal target As Object, ByVal value As Integer)
        DirectCast(target, ColumnCollection).Count = value
    End Sub

    ' As PMT/FlowGG1BL.ChartWrappers.vb
    Friend Sub SetColumnCollectionFixed(ByVal target As Object, ByVal value As Integer)
        DirectCast(target, ColumnCollection).Fixed = value
    End Sub

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Sub SetColumnWidth(column As Object, value As Integer)
        DirectCast(column, Column).Width = value
    End Sub

    ' As PMT/QualKon.LayoutHelpers.vb
    Friend Sub SetControlDock(instance As Object, value As DockStyle)
        DirectCast(instance, Control).Dock = value
    End Sub

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Sub SetControlVisible(control As Object, value As Boolean)
        DirectCast(control, Control).Visible = value
    End Sub

    ' As PMT/Uniloc.SharedHelpers.vb
    Friend Sub SetFlowCanDrawLink(ByVal target As Object, ByVal value As Boolean)
    	DirectCast(target, AddFlow).CanDrawLink = value
    End Sub

    ' As PMT/Uniloc.SharedHelpers.vb
    Friend Sub SetFlowCanDrawNode(ByVal target As Object, ByVal value As Boolean)
    	DirectCast(target, AddFlow).CanDrawNode = value
    End Sub

    ' As PMT/Uniloc.SharedHelpers.vb
    Friend Sub SetFlowCanMultiLink(ByVal target As Object, ByVal value As Boolean)
    	DirectCast(target, AddFlow).CanMultiLink = value
    End Sub

    ' As PMT/Uniloc.SharedHelpers.vb
    Friend Sub SetFlowGridColor(ByVal target As Object, ByVal value As Color)
    	DirectCast(target, AddFlow).GridColor = value
    End Sub

    ' As PMT/Uniloc.SharedHelpers.vb
    Friend Sub SetFlowGridSnap(ByVal target As Object, ByVal value As Boolean)
    	DirectCast(target, AddFlow).GridSnap = value
    End Sub

    ' As PMT/Uniloc.SharedHelpers.vb
    Friend Sub SetFlowGridStyle(ByVal target As Object, ByVal value As GridStyle)
    	DirectCast(target, AddFlow).GridStyle = value
    End Sub

    ' As PMT/QualKon.ControlWrappers.vb
    Friend Sub SetFormKeyPreview(ByVal form As Object, ByVal value As Boolean)
        DirectCast(form, Form).KeyPreview = value
    End Sub

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Sub SetFormStartPosition(form As Object, value As FormStartPosition)
        ' Takes effect only when the form is first shown, so it must be set before Show or
        ' ShowDialog.
        DirectCast(form, Form).StartPosition = value
    End Sub

    ' As PMT/QualKon.ControlWrappers.vb
    Friend Sub SetFormWindowState(ByVal form As Object, ByVal state As FormWindowState)
        DirectCast(form, Form).WindowState = state
    End Sub

    ' As PMT/NIPPA.LayoutHelpers.vb
    Friend Sub SetItemFillColor(a As Object, b As System.Drawing.Color)
        DirectCast(a, Lassalle.Flow.Item).FillColor = b
    End Sub

    ' As PMT/Uniloc.SharedHelpers.vb
    Friend Sub SetItemSelectable(ByVal target As Object, ByVal value As Boolean)
    	DirectCast(target, Item).IsSelectable = value
    End Sub

    ' As PMT/QualKon.LayoutHelpers.vb
    Friend Sub SetMenuItemChecked(instance As Object, value As Boolean)
        ' Checked and CheckState are linked, so setting either one updates the other. When both
        ' helpers are called on one item, the later call decides the final state.
        DirectCast(instance, ToolStripMenuItem).Checked = value
    End Sub

    ' As PMT/TraSub1.DesignerHelpers.vb
    Friend Sub SetRowCollectionFixed(rows As Object, value As Integer)
        DirectCast(rows, C1.Win.C1FlexGrid.RowCollection).Fixed = value
    End Sub

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Sub SetRowCount(rows As Object, value As Integer)
        ' FlexGrid row counts include the fixed rows, so one header row and ten data rows give a
        ' count of 11.
        DirectCast(rows, RowCollection).Count = value
    End Sub

    ' As PMT/QualKon.ControlWrappers.vb
    Friend Sub SetScrollableBorderStyle(ByVal control As Object, ByVal value As C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
        ' This is the control-level border enum from Util.BaseControls, not the cell border
        ' enum that SetCellBorderStyle takes.
        DirectCast(control, C1.Win.C1FlexGrid.Util.BaseControls.ScrollableControl).BorderStyle = value
    End Sub

    ' As PMT/QualKon.ControlWrappers.vb
    Friend Sub SetToolStripAutoSize(ByVal toolStrip As Object, ByVal value As Boolean)
        DirectCast(toolStrip, ToolStrip).AutoSize = value
    End Sub

    ' As PMT/QualKon.ControlWrappers.vb
    Friend Sub SetToolStripFont(ByVal toolStrip As Object, ByVal value As Object)
        DirectCast(toolStrip, ToolStrip).Font = DirectCast(value, System.Drawing.Font)
    End Sub

    ' As PMT/DISPOSTF.DesignerHelpers.vb
    Friend Sub SetToolStripItemText(target As Object, value As Object)
        DirectCast(target, System.Windows.Forms.ToolStripItem).Text = DirectCast(value, String)
    End Sub

    ' As PMT/Uniloc.SharedHelpers.vb
    Friend Sub SetContentItemEditable(ByVal target As Object, ByVal value As Boolean)
    	DirectCast(target, ContentItem).IsEditable = value
    End Sub

    ' As PMT/Uniloc.SharedHelpers.vb
    Friend Sub SetScrollableAutoScroll(ByVal target As Object, ByVal value As Boolean)
    	DirectCast(target, ScrollableControl).AutoScroll = value
    End Sub
#End Region

#Region "Graph editor (AddFlow) and its grids"
    Friend Sub AddFlowLink(ByVal flow As Object, ByVal link As Object)
        DirectCast(flow, AddFlow).AddLink(DirectCast(link, Link))
    End Sub

    Friend Sub AddFlowNode(ByVal flow As Object, ByVal node As Object)
        DirectCast(flow, AddFlow).AddNode(DirectCast(node, Node))
    End Sub

    Friend Sub ClearFlow(ByVal flow As Object)
        DirectCast(flow, AddFlow).Clear()
    End Sub

    Friend Sub DeleteSelectedFlow(ByVal flow As Object)
        DirectCast(flow, AddFlow).DeleteSel()
    End Sub

    Friend Function GetAddFlowNodeModel(ByVal flow As Object) As Object
        Return DirectCast(flow, AddFlow).NodeModel
    End Function

    Friend Function GetFlowLinkModel(ByVal flow As Object) As Object
        Return DirectCast(flow, AddFlow).LinkModel
    End Function

    Friend Function GetFlowGridSize(ByVal flow As Object) As Size
        Return DirectCast(flow, AddFlow).GridSize
    End Function

    Friend Function GetFlowZoom(ByVal flow As Object) As Single
        Return DirectCast(flow, AddFlow).Zoom.X
    End Function

    Friend Sub SetFlowZoom(ByVal flow As Object, ByVal value As Single)
        DirectCast(flow, AddFlow).Zoom = New Lassalle.Flow.Zoom(value, value)
    End Sub

    Friend Sub SetFlowBackColor(ByVal flow As Object, ByVal value As Color)
        DirectCast(flow, AddFlow).BackColor = value
    End Sub

    Friend Sub SetFlowCanReflexLink(ByVal flow As Object, ByVal value As Boolean)
        DirectCast(flow, AddFlow).CanReflexLink = value
    End Sub

    Friend Sub SetFlowGridDraw(ByVal flow As Object, ByVal value As Boolean)
        DirectCast(flow, AddFlow).GridDraw = value
    End Sub

    Friend Function GetItemProperties(ByVal item As Object) As Object
        Return DirectCast(item, Item).Properties
    End Function

    Friend Function GetBagPropertyByName(ByVal properties As Object, ByVal name As Object) As Object
        Return DirectCast(properties, PropertyCollection)(CStr(name))
    End Function

    Friend Sub SetPropertyValue(ByVal prop As Object, ByVal value As Object)
        prop.Value = value
    End Sub

    Friend Function GetPropertyValue(ByVal prop As Object) As Object
        Return prop.Value
    End Function

    Friend Function GetLinkDestination(ByVal link As Object) As Object
        Return DirectCast(link, Link).Dst
    End Function

    Friend Function GetNodeLocation(ByVal node As Object) As PointF
        Return DirectCast(node, Node).Location
    End Function

    Friend Sub SetItemText(ByVal item As Object, ByVal text As Object)
        DirectCast(item, Item).Text = CStr(text)
    End Sub

    Friend Sub SetItemBackMode(ByVal item As Object, ByVal value As BackMode)
        item.BackMode = value
    End Sub

    Friend Sub SetLinkLineStyle(ByVal link As Object, ByVal value As LineStyle)
        DirectCast(link, Link).LineStyle = value
    End Sub

    Friend Sub SetLinkStretchable(ByVal link As Object, ByVal value As Boolean)
        DirectCast(link, Link).Stretchable = value
    End Sub

    Friend Sub SetNodeShapeFamily(ByVal node As Object, ByVal value As ShapeFamily)
        DirectCast(node, Node).ShapeFamily = value
    End Sub

    Friend Sub SetContentItemTextPosition(ByVal node As Object, ByVal value As TextPosition)
        DirectCast(node, Node).TextPosition = value
    End Sub

    Friend Sub SetContentItemXSizeable(ByVal node As Object, ByVal value As Boolean)
        DirectCast(node, Node).XSizeable = value
    End Sub

    Friend Sub SetContentItemYSizeable(ByVal node As Object, ByVal value As Boolean)
        DirectCast(node, Node).YSizeable = value
    End Sub

    Friend Function ConvertPointToPointF(ByVal value As Point) As PointF
        Return New PointF(value.X, value.Y)
    End Function

    Friend Function TruncateValue(ByVal value As Object) As Double
        Return Fix(CDbl(value))
    End Function

    Friend Sub AddKeyPressEditHandler(ByVal grid As Object, ByVal handler As KeyPressEditEventHandler)
        AddHandler DirectCast(grid, C1FlexGrid).KeyPressEdit, handler
    End Sub

    Friend Function GetDefaultSize(ByVal rows As Object) As Integer
        Return rows.DefaultSize
    End Function

    Friend Function GetEditorStyle(ByVal styles As Object) As Object
        Return styles.Editor
    End Function

    Friend Function GetFixedStyle(ByVal styles As Object) As Object
        Return styles.Fixed
    End Function

    Friend Sub SetBorderStyle(ByVal border As Object, ByVal value As BorderStyleEnum)
        border.Style = value
    End Sub

    Friend Sub SetHighLight(ByVal grid As Object, ByVal value As HighLightEnum)
        DirectCast(grid, C1FlexGrid).HighLight = value
    End Sub

    Friend Sub SetScrollBars(ByVal grid As Object, ByVal value As ScrollBars)
        DirectCast(grid, C1FlexGrid).ScrollBars = value
    End Sub
#End Region

#Region "Cursor, menus, tool strips, forms"
    Friend Function GetCurrentCursor() As Cursor
        Return Cursor.Current
    End Function

    Friend Function GetCursorHandle(ByVal value As Cursor) As IntPtr
        Return value.Handle
    End Function

    Friend Sub SetControlCursor(ByVal target As Object, ByVal value As Cursor)
        DirectCast(target, Control).Cursor = value
    End Sub

    Friend Function GetCursorPosition() As Point
        Return Cursor.Position
    End Function

    Friend Sub SetCursorPosition(ByVal value As Point)
        Cursor.Position = value
    End Sub

    Friend Function GetMouseButton(ByVal e As MouseEventArgs) As MouseButtons
        Return e.Button
    End Function

    Friend Function GetSilverColor() As Color
        Return Color.Silver
    End Function

    Friend Function GetMenuItemChecked(ByVal item As Object) As Boolean
        Return DirectCast(item, ToolStripMenuItem).Checked
    End Function

    Friend Function IsToolStripButtonChecked(ByVal button As Object) As Boolean
        Return DirectCast(button, ToolStripButton).Checked
    End Function

    Friend Sub SetToolStripButtonChecked(ByVal button As Object, ByVal value As Boolean)
        DirectCast(button, ToolStripButton).Checked = value
    End Sub

    Friend Sub SetToolStripButtonCheckState(ByVal button As Object, ByVal value As CheckState)
        DirectCast(button, ToolStripButton).CheckState = value
    End Sub

    Friend Sub SetToolStripBackColor(ByVal strip As Object, ByVal value As Color)
        DirectCast(strip, ToolStrip).BackColor = value
    End Sub

    Friend Sub SetToolStripForeColor(ByVal strip As Object, ByVal value As Color)
        DirectCast(strip, ToolStrip).ForeColor = value
    End Sub

    Friend Sub SetUserControlAutoSize(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, Control).AutoSize = value
    End Sub

    Friend Sub SetFormIcon(ByVal form As Object, ByVal value As Object)
        DirectCast(form, Form).Icon = DirectCast(value, Icon)
    End Sub

    Friend Sub SetFormMinimumSize(ByVal form As Object, ByVal value As Size)
        DirectCast(form, Form).MinimumSize = value
    End Sub

    Friend Function ShowMessageDialog(ByVal text As Object, ByVal caption As Object, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
        Return MessageBox.Show(CStr(text), CStr(caption), buttons, icon, defaultButton)
    End Function
#End Region
#Region "Written again from other classes' helper pieces"
    ' As PMT/Ablauf.UiHelpers.vb
    Friend Function ConcatStringArray(parts As Object) As Object
        ' The argument must be a String array; an Object array holding strings fails the cast.
        ' Nothing elements are treated as empty strings.
        Return String.Concat(DirectCast(parts, String()))
    End Function

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Function ConcatThreeStrings(first As Object, second As Object, third As Object) As Object
        Return String.Concat(DirectCast(first, String), DirectCast(second, String), DirectCast(third, String))
    End Function

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Function GetFormTitle(form As Object) As Object
        Return DirectCast(form, Form).Text
    End Function

    ' As PMT/RCPSPinventory.GanttAccessors.vb
    Friend Function GetItemBounds(target As Object) As RectangleF
        Return DirectCast(target, Lassalle.Flow.Item).Bounds
    End Function

    ' As PMT/NIPPA.LayoutHelpers.vb
    Friend Sub SetItemTag(a As Object, b As Object)
        DirectCast(a, Lassalle.Flow.Item).Tag = b
    End Sub

    ' As PMT/FlowGG1BL.ChartWrappers.vb
    Friend Function ToIntegerValue(ByVal value As Object) As Integer
        Return CInt(value)
    End Function
#End Region

#Region "Graph editor (more)"
    Friend Function GetHitItem(ByVal flow As Object) As Object
        Return DirectCast(flow, AddFlow).PointedItem
    End Function

    Friend Function GetFlowScrollPosition(ByVal flow As Object) As Point
        Return DirectCast(flow, AddFlow).AutoScrollPosition
    End Function

    Friend Function GetFlowNodeCount(ByVal nodes As Object) As Integer
        Return nodes.Count
    End Function

    Friend Function GetLinkOrigin(ByVal link As Object) As Object
        Return DirectCast(link, Link).Org
    End Function

    Friend Sub ClearItemList(ByVal items As Object)
        items.Clear()
    End Sub

    Friend Sub SetItemDrawColor(ByVal item As Object, ByVal value As Color)
        DirectCast(item, Item).DrawColor = value
    End Sub

    Friend Function GetLightYellowColor() As Color
        Return Color.LightYellow
    End Function

    Friend Function GetUserControlText(ByVal target As Object) As String
        Return DirectCast(target, Control).Text
    End Function

    Friend Function GetMouseX(ByVal e As MouseEventArgs) As Integer
        Return e.X
    End Function

    Friend Function GetMouseY(ByVal e As MouseEventArgs) As Integer
        Return e.Y
    End Function

    Friend Function GetPictureImage(ByVal box As Object) As Image
        Return DirectCast(box, PictureBox).Image
    End Function

    Friend Sub ApplyGridCellImage(ByVal grid As Object, ByVal row As Integer, ByVal col As Integer, ByVal value As Image)
        grid.SetCellImage(row, col, value)
    End Sub

    Friend Function GetGridColumnsCollection(ByVal grid As Object) As Object
        Return DirectCast(grid, C1FlexGrid).Cols
    End Function

    Friend Function GetColumnWidth(ByVal col As Object) As Integer
        Return col.Width
    End Function

    Friend Sub SetRowColTextAlign(ByVal rowCol As Object, ByVal value As TextAlignEnum)
        rowCol.TextAlign = value
    End Sub

    Friend Sub SetAllowSorting(ByVal grid As Object, ByVal value As AllowSortingEnum)
        DirectCast(grid, C1FlexGrid).AllowSorting = value
    End Sub

    Friend Sub SetGridCellValue(ByVal grid As Object, ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
        DirectCast(grid, C1FlexGrid)(row, col) = value
    End Sub

    Friend Sub SetControlLeft(ByVal target As Object, ByVal value As Integer)
        DirectCast(target, Control).Left = value
    End Sub

    Friend Sub SetControlTop(ByVal target As Object, ByVal value As Integer)
        DirectCast(target, Control).Top = value
    End Sub

    Friend Sub TryFocusControl(ByVal target As Object)
        DirectCast(target, Control).Focus()
    End Sub

    Friend Function TruncateToWhole(ByVal value As Object) As Double
        Return Fix(CDbl(value))
    End Function
#End Region

#Region "Tables and late-bound values"
    Friend Function GetTableValue(ByVal table As Object, ByVal row As Integer, ByVal col As Integer) As Object
        Return table(row, col)
    End Function

    Friend Sub SetTableValue(ByVal table As Object, ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
        table(row, col) = value
    End Sub

    ''' <summary>The number at the start of a text (Val): "12a" gives 12.</summary>
    Friend Function ParseLeadingNumber(ByVal value As Object) As Double
        Return Val(value)
    End Function

    Friend Function ParseSingleText(ByVal value As Object) As Single
        Return CSng(value)
    End Function

    Friend Function CompareTextValues(ByVal left As Object, ByVal right As Object, ByVal textCompare As Boolean) As Integer
        Return Microsoft.VisualBasic.CompilerServices.Operators.CompareString(CStr(left), CStr(right), textCompare)
    End Function

    Friend Function IsObjectGreater(ByVal left As Object, ByVal right As Object, ByVal textCompare As Boolean) As Boolean
        Return CBool(Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectGreater(left, right, textCompare))
    End Function

    Friend Function LateGetValue(ByVal instance As Object, ByVal type As Type, ByVal memberName As String, ByVal arguments As Object(), ByVal argumentNames As String(), ByVal typeArguments As Type(), ByVal copyBack As Boolean()) As Object
        Return Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(instance, type, memberName, arguments, argumentNames, typeArguments, copyBack)
    End Function

    Friend Sub SelectGridRange(ByVal grid As Object, ByVal row As Integer, ByVal col As Integer)
        DirectCast(grid, C1FlexGrid).Select(row, col)
    End Sub
#End Region
#Region "Written again from other classes' helper pieces"
#End Region

#Region "MRP screen (DISPOSTF)"
    Friend Function GetSharedValue() As Object
        Return GetDefaultScreen()
    End Function

    Friend Function GetDialogEditor(ByVal forms As Object) As Object
        Return forms.Editor
    End Function

    Friend Function GetDiaMessage(ByVal forms As Object) As Object
        Return forms.diaMessage
    End Function


    Friend Sub ShowModalDialog(ByVal form As Object)
        DirectCast(form, Form).ShowDialog()
    End Sub

    Friend Function GetNumericValue(ByVal value As Object) As Double
        Return CDbl(value)
    End Function

    Friend Function IntegerToString(ByVal value As Integer) As String
        Return CStr(value)
    End Function

    Friend Function IndexOfText(ByVal text As Object, ByVal value As Object) As Integer
        Return CStr(text).IndexOf(CStr(value))
    End Function

    Friend Function TrimLeadingText(ByVal value As Object) As Object
        Return LTrim(CStr(value))
    End Function

    Friend Function ParseLong2(ByVal value As Object) As Long
        Return CLng(value)
    End Function

    ''' <summary>A number read back from a data file, handed on as text.</summary>
    Friend Function ResolveHelperValue(ByVal value As Object) As String
        Return CStr(value)
    End Function

    Friend Function ResolveDisplayValue(ByVal value As Object) As String
        Return CStr(value)
    End Function


    Friend Function GetTabPageAt(ByVal pages As Object, ByVal index As Integer) As Object
        Return DirectCast(pages, TabControl.TabPageCollection)(index)
    End Function

    Friend Function MeasureTextSize(ByVal text As Object, ByVal font As Font) As Size
        Return TextRenderer.MeasureText(CStr(text), font)
    End Function

    Friend Function GetFlowExtent(ByVal flow As Object) As SizeF
        Return DirectCast(flow, AddFlow).Extent
    End Function

    Friend Function GetKeyPressColumn(ByVal e As KeyPressEditEventArgs) As Integer
        Return e.Col
    End Function

    ''' <summary>Selects a cell of the grid.</summary>
    Friend Sub ApplyGridAction(ByVal grid As Object, ByVal row As Integer, ByVal col As Integer)
        DirectCast(grid, C1FlexGrid).Select(row, col)
    End Sub

    ''' <summary>Puts a count box back to its upper limit and says why.</summary>
    Friend Sub ApplyIndexedItem(ByVal box As Object, ByVal limit As Integer, ByVal message As Object)
        SetUpperLimit(box, limit, message)
    End Sub

    ''' <summary>Puts a count box back to its lower limit and says why.</summary>
    Friend Sub ApplyIndexedValue(ByVal box As Object, ByVal limit As Integer, ByVal message As Object)
        SetLowerLimit(box, limit, message)
    End Sub

    Friend Function GetElement2D(ByVal table As Object, ByVal row As Integer, ByVal col As Integer) As Object
        Return table(row, col)
    End Function

    Friend Function GetValue2D(ByVal table As Object, ByVal row As Integer, ByVal col As Integer) As Object
        Return table(row, col)
    End Function

    Friend Function GetLongElement(ByVal table As Object, ByVal row As Integer, ByVal col As Integer) As Long
        Return CLng(table(row, col))
    End Function

    Friend Function GetLinkIndex(ByVal table As Object, ByVal row As Integer, ByVal col As Integer) As Integer
        Return CInt(table(row, col))
    End Function

    Friend Sub InvokeSupportAction(ByVal chart As Object)
        PMT.pomall.FlexchartStil(chart)
    End Sub

    Friend Sub InvokeSupportHelper(ByVal form As Object)
        PMT.pomall.Zentrier(form)
    End Sub
#End Region

#Region "Files"
    Friend Sub CloseFileHandles(ByVal fileNumbers As Integer())
        FileClose(fileNumbers)
    End Sub
#End Region

#Region "Grid jobs of the context menus (MRP names)"
    Friend Sub ApplyPairValue(ByVal grid As Object, ByVal title As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, title)
    End Sub

    Friend Sub BindPairValue(ByVal grid As Object, ByVal title As Object)
        PMT.pomall.fgDrucken(grid, title)
    End Sub

    Friend Sub ApplyRangeFlag(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Sub ApplyRangeValue(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub
#End Region
#Region "Grid cells"
#End Region
#Region "Written again from other classes' helper pieces"
    ' As PMT/Uniloc.SharedHelpers.vb
    Friend Function AndObjects(ByVal left As Object, ByVal right As Object) As Object
    	' Both operands are evaluated before the call, so nothing short-circuits. Booleans give a
    	' logical result and integers a bitwise one, so AndObjects(6, 3) returns 2.
    	Return left And right
    End Function

    ' As PMT/Uniloc.SharedHelpers.vb
    Friend Function ExportFlowMetafile(ByVal target As Object, ByVal first As Boolean, ByVal second As Boolean, ByVal third As Boolean) As Object
    	Return DirectCast(target, AddFlow).ExportMetafile(first, second, third)
    End Function

    ' As PMT/QualKon.ControlWrappers.vb
    Friend Sub RefreshControl(ByVal control As Object)
        DirectCast(control, Control).Refresh()
    End Sub

    ' As PMT/Uniloc.SharedHelpers.vb
    Friend Function ToBooleanValue(ByVal value As Object) As Boolean
    	' Numbers convert as nonzero to True and zero to False. Strings must read as a Boolean or
    	' a number, or the conversion throws.
    	Return CBool(value)
    End Function

#End Region

#Region "Multi-level lot sizing (NIPPA)"
    Friend Function GetDefaultSource() As Object
        Return GetDefaultScreen()
    End Function

    Friend Function GetExternalEditor(ByVal forms As Object) As Object
        Return forms.Editor
    End Function

    Friend Function BlueColor() As Color
        Return Color.Blue
    End Function

    Friend Function YellowColor() As Color
        Return Color.Yellow
    End Function

    Friend Function GetRowHighlightColor() As Color
        Return Color.LightYellow
    End Function

    Friend Function CompareObjectEquality(ByVal left As Object, ByVal right As Object, ByVal textCompare As Boolean) As Object
        Return Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(left, right, textCompare)
    End Function

    Friend Function ConvertSizeToSizeF(ByVal value As Size) As SizeF
        Return value
    End Function

    Friend Function CopyMetafileToClipboard(ByVal hWnd As IntPtr, ByVal metafile As Object) As Boolean
        Clipboard.SetImage(DirectCast(metafile, System.Drawing.Imaging.Metafile))
        Return True
    End Function

    Friend Sub SaveImageToFile(ByVal image As Object, ByVal fileName As String, ByVal format As System.Drawing.Imaging.ImageFormat)
        DirectCast(image, Image).Save(fileName, format)
    End Sub

    Friend Sub SetPrintFitToPage(ByVal printer As Object, ByVal value As Boolean)
        DirectCast(printer, Lassalle.PrnFlow.PrnFlow).FitToPage = value
    End Sub


    Friend Function GetGridCol(ByVal grid As Object) As Integer
        Return DirectCast(grid, C1FlexGrid).Col
    End Function

    Friend Function GetGridRow(ByVal grid As Object) As Integer
        Return DirectCast(grid, C1FlexGrid).Row
    End Function

    Friend Sub SetGridColumn(ByVal grid As Object, ByVal value As Integer)
        DirectCast(grid, C1FlexGrid).Col = value
    End Sub

    Friend Sub SetTextAlign(ByVal rowCol As Object, ByVal value As TextAlignEnum)
        rowCol.TextAlign = value
    End Sub

    Friend Sub SetTextAlignFixed(ByVal rowCol As Object, ByVal value As TextAlignEnum)
        rowCol.TextAlignFixed = value
    End Sub

    Friend Function GetValidateEditCol(ByVal e As ValidateEditEventArgs) As Integer
        Return e.Col
    End Function

    Friend Function GetValidateEditRow(ByVal e As ValidateEditEventArgs) As Integer
        Return e.Row
    End Function

    Friend Sub SetValidateEditCancel(ByVal e As ValidateEditEventArgs, ByVal value As Boolean)
        e.Cancel = value
    End Sub

    Friend Sub SetFileDialogTitle(ByVal dialog As Object, ByVal value As Object)
        DirectCast(dialog, FileDialog).Title = CStr(value)
    End Sub

    Friend Function GetItemFont(ByVal item As Object) As Font
        Return DirectCast(item, Item).Font
    End Function

    Friend Function GetPropertyBagValue(ByVal properties As Object, ByVal name As Object) As Object
        Return DirectCast(properties, PropertyCollection)(CStr(name))
    End Function

    Friend Sub SetMatrixValue(ByVal table As Object, ByVal row As Integer, ByVal col As Integer, ByVal value As Single)
        table(row, col) = value
    End Sub

    Friend Function GetIntMatrixValue(ByVal table As Object, ByVal row As Integer, ByVal col As Integer) As Integer
        Return CInt(table(row, col))
    End Function

    Friend Sub SetIntMatrixValue(ByVal table As Object, ByVal row As Integer, ByVal col As Integer, ByVal value As Integer)
        table(row, col) = value
    End Sub

    Friend Function MinimumValue(ByVal first As Integer, ByVal second As Integer) As Integer
        Return Math.Min(first, second)
    End Function

    Friend Function ParseStringToDouble(ByVal value As Object) As Double
        Return CDbl(value)
    End Function

    ''' <summary>A number read back from a data file, handed on as text.</summary>
    Friend Function ResolveLookupValue(ByVal value As Object) As String
        Return CStr(value)
    End Function

    Friend Function ResolveSingleValue(ByVal value As Object) As Single
        Return CSng(value)
    End Function

    Friend Function RoundValueToDigits(ByVal value As Double, ByVal digits As Integer) As Double
        Return Math.Round(value, digits)
    End Function

    Friend Sub ForwardPairOperation(ByVal grid As Object, ByVal title As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, title)
    End Sub

    Friend Sub ForwardPairUpdate(ByVal grid As Object, ByVal title As Object)
        PMT.pomall.fgDrucken(grid, title)
    End Sub

    Friend Sub ForwardRangeChange(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Sub ForwardRangeUpdate(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub
#End Region
#Region "Written again from other classes' helper pieces"
    ' As PMT/shortrt.ControlAccessors.vb
    Friend Function GetControlChildren(target As Object) As Object
        Return DirectCast(target, System.Windows.Forms.Control).Controls
    End Function

    ' As PMT/PMT.POMGantt.Accessors.vb
    Friend Function GetRedColor() As Color
        Return Color.Red
    End Function

    ' As PMT/FlowGG1BL.ChartWrappers.vb
    Friend Function ParseValue(ByVal text As Object) As Double
        Return Val(DirectCast(text, String))
    End Function

    ' As PMT/QualKon.ControlWrappers.vb
    Friend Sub SetCellFixedTextAlign(ByVal target As Object, ByVal value As TextAlignEnum)
        DirectCast(target, RowCol).TextAlignFixed = value
    End Sub

    Friend Sub SetMainMenuStrip(form As Object, value As System.Windows.Forms.MenuStrip)
        DirectCast(form, Form).MainMenuStrip = value
    End Sub

    ' As PMT/DISPOSTF.DesignerHelpers.vb
    Friend Sub SetToolStripImageScalingSize(target As Object, value As System.Drawing.Size)
        DirectCast(target, System.Windows.Forms.ToolStrip).ImageScalingSize = value
    End Sub
#End Region

#Region "Capacitated lot sizing (ABCLOT)"
    Friend Function MakeSpaces(ByVal count As Integer) As String
        Return Space(count)
    End Function

    Friend Function RightAlignText(ByVal text As Object, ByVal width As Integer) As String
        Return RSet(CStr(text), width)
    End Function

    Friend Function PadRightText(ByVal text As Object, ByVal width As Integer) As String
        Return LSet(CStr(text), width)
    End Function

    Friend Function RegexReplace(ByVal text As Object, ByVal pattern As Object, ByVal replacement As Object) As String
        Return System.Text.RegularExpressions.Regex.Replace(CStr(text), CStr(pattern), CStr(replacement))
    End Function

    Friend Function ReplaceTextRange(ByVal text As Object, ByVal find As Object, ByVal replacement As Object, ByVal start As Integer, ByVal count As Integer, ByVal compare As CompareMethod) As String
        Return Replace(CStr(text), CStr(find), CStr(replacement), start, count, compare)
    End Function

    Friend Function ObjectToString(ByVal value As Object) As String
        Return CStr(value)
    End Function

    Friend Function GetBridgeFloat(ByVal value As Object) As Single
        Return CSng(value)
    End Function

    ''' <summary>A number read from a solver's result, handed on as text.</summary>
    Friend Function GetBridgeValue(ByVal value As Object) As String
        Return CStr(value)
    End Function

    Friend Function SubstringFrom(ByVal text As Object, ByVal start As Integer) As String
        Return CStr(text).Substring(start)
    End Function

    Friend Function CompareTexts(ByVal left As Object, ByVal right As Object, ByVal textCompare As Boolean) As Integer
        Return Microsoft.VisualBasic.CompilerServices.Operators.CompareString(CStr(left), CStr(right), textCompare)
    End Function

    Friend Sub AddPanelControl(ByVal controls As Object, ByVal control As Object, ByVal column As Integer, ByVal row As Integer)
        DirectCast(controls, TableLayoutControlCollection).Add(DirectCast(control, Control), column, row)
    End Sub

    Friend Function GetKeyChar(ByVal e As Object) As Char
        Return e.KeyChar
    End Function

    Friend Sub SetKeyHandled(ByVal e As Object, ByVal value As Boolean)
        e.Handled = value
    End Sub

    ''' <summary>Puts a count box back to its upper limit and says why.</summary>
    Friend Sub SetIndexedField(ByVal box As Object, ByVal limit As Integer, ByVal message As Object)
        SetUpperLimit(box, limit, message)
    End Sub

    ''' <summary>Puts a count box back to its lower limit and says why.</summary>
    Friend Sub SetIndexedItem(ByVal box As Object, ByVal limit As Integer, ByVal message As Object)
        SetLowerLimit(box, limit, message)
    End Sub

    Friend Sub SetAxisLabelAngle(ByVal axis As Object, ByVal value As Double)
        axis.LabelAngle = value
    End Sub

    Friend Function MaxOf(ByVal first As Single, ByVal second As Single) As Single
        Return Math.Max(first, second)
    End Function

    Friend Function GetLightSeaGreenColor() As Color
        Return Color.LightSeaGreen
    End Function

    Friend Function GetDeepSkyBlueColor() As Color
        Return Color.DeepSkyBlue
    End Function

    Friend Function GetChartreuseColor() As Color
        Return Color.Chartreuse
    End Function

    Friend Sub ShowMessage(ByVal text As Object, ByVal style As MsgBoxStyle, ByVal title As Object)
        MsgBox(text, style, title)
    End Sub

    Friend Sub LateSetMember(ByVal instance As Object, ByVal type As Type, ByVal memberName As Object, ByVal arguments As Object(), ByVal argumentNames As String(), ByVal typeArguments As Type(), ByVal optimisticSet As Boolean, ByVal rValueBase As Boolean)
        Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateSetComplex(instance, type, CStr(memberName), arguments, argumentNames, typeArguments, optimisticSet, rValueBase)
    End Sub

    Friend Sub SetStarWidth(ByVal col As Object, ByVal value As Object)
        col.StarWidth = value
    End Sub

    Friend Sub SetSelectedSeries(ByVal chart As Object, ByVal value As Object)
        chart.SelectedSeries = value
    End Sub

    Friend Sub SetPlotMargin(ByVal chart As Object, ByVal value As Padding)
        chart.PlotMargin = value
    End Sub

    Friend Function GetSelectionStyle(ByVal chart As Object) As Object
        Return chart.SelectionStyle
    End Function

    ''' <summary>Writes the report's heading into the grid's first cell.</summary>
    Friend Sub SetGridText(ByVal grid As Object, ByVal text As Object)
        DirectCast(grid, C1FlexGrid)(0, 0) = text
    End Sub

    Friend Sub SetClientSize(ByVal form As Object, ByVal value As Size)
        DirectCast(form, Form).ClientSize = value
    End Sub

    Friend Sub ResumeControlLayoutWithFlag(ByVal target As Object, ByVal performLayout As Boolean)
        DirectCast(target, Control).ResumeLayout(performLayout)
    End Sub

    Friend Sub PerformControlLayoutNow(ByVal target As Object)
        DirectCast(target, Control).PerformLayout()
    End Sub

    Friend Sub InvokeSetup(ByVal form As Object)
        PMT.pomall.Zentrier(form)
    End Sub

    Friend Sub InvokeTeardown(ByVal chart As Object)
        PMT.pomall.FlexchartStil(chart)
    End Sub

    Friend Function GetFileNameWithoutExtension(ByVal path As Object) As String
        Return IO.Path.GetFileNameWithoutExtension(CStr(path))
    End Function

    Friend Sub AssignBridgeValue(ByVal grid As Object, ByVal title As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, title)
    End Sub

    Friend Sub SetBridgeTarget(ByVal grid As Object, ByVal title As Object)
        PMT.pomall.fgDrucken(grid, title)
    End Sub

    Friend Sub SetBridgeCell(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Sub ResetBridgeCell(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub
#End Region
#Region "Written again from other classes' helper pieces"
    ' As PMT/Mehrlos.Accessors.vb
    Friend Sub CopyGanttToClipboard(gantt As Object)
        DirectCast(gantt, PMT.POMGantt).CopyToClipboard()
    End Sub

    ' As PMT/rcpsp.GanttWrappers.vb
    Friend Function CreateGanttResource(a As Object, b As Object, c As Object) As Object
        Return DirectCast(a, PMT.POMGantt).CreateResource(DirectCast(b, String), DirectCast(c, String))
    End Function

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Function GetGanttOperation(properties As Object) As Object
        Return DirectCast(properties, PMT.GanttProperties).Operation
    End Function

    ' As PMT/rcpsp.GanttWrappers.vb
    Friend Function GetOperationCaptionFont(a As Object) As Object
        Return DirectCast(a, PMT.GanttProperties.OperationProperties).CaptionFont
    End Function

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Sub RefreshGantt(gantt As Object)
        DirectCast(gantt, PMT.POMGantt).Refresh()
    End Sub

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Sub ResetGantt(gantt As Object)
        DirectCast(gantt, PMT.POMGantt).Reset()
    End Sub

    ' As PMT/rcpsp.GanttWrappers.vb
    Friend Sub SaveGanttImage(a As Object, b As Object, imageWidth As Integer, imageHeight As Integer, c As Object)
        DirectCast(a, PMT.POMGantt).SaveImage(DirectCast(b, String), imageWidth, imageHeight, DirectCast(c, System.Drawing.Imaging.ImageFormat))
    End Sub

    ' As PMT/RCPSPinventory.GanttAccessors.vb
    Friend Sub SetArrowWidth(target As Object, value As Single)
        DirectCast(target, PMT.GanttProperties.ChartProperties).ArrowWidth = value
    End Sub

    ' As PMT/RCPSPinventory.GanttAccessors.vb
    Friend Sub SetChartAreaBrush(target As Object, value As Object)
        DirectCast(target, PMT.GanttProperties.ChartProperties).ChartAreaBrush = DirectCast(value, Brush)
    End Sub

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Sub SetChartCaptionX(chart As Object, value As Object)
        DirectCast(chart, PMT.GanttProperties.ChartProperties).CaptionX = DirectCast(value, String)
    End Sub

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Sub SetChartCaptionY(chart As Object, value As Object)
        DirectCast(chart, PMT.GanttProperties.ChartProperties).CaptionY = DirectCast(value, String)
    End Sub

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Sub SetChartEvenPeriodBrush(chart As Object, value As Object)
        DirectCast(chart, PMT.GanttProperties.ChartProperties).EvenPeriodBrush = DirectCast(value, SolidBrush)
    End Sub

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Sub SetChartOddPeriodBrush(chart As Object, value As Object)
        ' Only a SolidBrush is accepted here, while SetChartAreaBrush takes any Brush. A hatch or
        ' gradient brush throws InvalidCastException.
        DirectCast(chart, PMT.GanttProperties.ChartProperties).OddPeriodBrush = DirectCast(value, SolidBrush)
    End Sub

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Sub SetChartTickLabelSpacing(chart As Object, value As Single)
        DirectCast(chart, PMT.GanttProperties.ChartProperties).TickLabelSpacing = value
    End Sub

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Sub SetChartTickLengthX(chart As Object, value As Single)
        DirectCast(chart, PMT.GanttProperties.ChartProperties).TickLengthX = value
    End Sub

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Sub SetChartUnits(chart As Object, value As PMT.GanttProperties.DateUnits)
        DirectCast(chart, PMT.GanttProperties.ChartProperties).Units = value
    End Sub

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Sub SetOperationAllowDragging(operation As Object, value As PMT.POMGantt.DragTypes)
        DirectCast(operation, PMT.GanttProperties.OperationProperties).AllowDragging = value
    End Sub

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Sub SetOperationShadowWidth(operation As Object, value As Single)
        DirectCast(operation, PMT.GanttProperties.OperationProperties).ShadowWidth = value
    End Sub

    ' As PMT/RCPSPinventory.GanttAccessors.vb
    Friend Sub SetOperationStyle(target As Object, value As Object)
        DirectCast(target, PMT.Operation).Style = DirectCast(value, PMT.GanttProperties.OperationProperties)
    End Sub

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Sub SetResourceCapacityPen(resource As Object, value As Object)
        DirectCast(resource, PMT.GanttProperties.ResourceProperties).CapacityPen = DirectCast(value, Pen)
    End Sub

    ' As PMT/rcpsp.GanttWrappers.vb
    Friend Sub SetResourceLabelFont(a As Object, b As Object)
        DirectCast(a, PMT.GanttProperties.ResourceProperties).LabelFont = DirectCast(b, System.Drawing.Font)
    End Sub

    ' As PMT/RCPSPinventory.GanttAccessors.vb
    Friend Sub SetResourceLoadLabelFont(target As Object, value As Object)
        DirectCast(target, PMT.GanttProperties.ResourceProperties).LoadLabelFont = DirectCast(value, Font)
    End Sub

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Sub SetResourceLoadPen(resource As Object, value As Object)
        DirectCast(resource, PMT.GanttProperties.ResourceProperties).LoadPen = DirectCast(value, Pen)
    End Sub

    ' As PMT/QualKon.ControlWrappers.vb
    Friend Sub SetSaveDialogOverwritePrompt(ByVal dialog As Object, ByVal value As Boolean)
        ' This asks before replacing an existing file, which OpenSaveFileStream would
        ' otherwise truncate without warning.
        DirectCast(dialog, SaveFileDialog).OverwritePrompt = value
    End Sub

    ' As PMT/Mehrlos.Accessors.vb
    Friend Sub SetTickStepTime(tickStep As Object, value As Single)
        DirectCast(tickStep, PMT.GanttProperties.TickStep).Time = value
    End Sub

    ' As PMT/FlowMMC.ChartHelpers.vb
    Friend Function ConvertToText(ByVal value As Object) As Object
        Return CStr(value)
    End Function

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Function GetChartMajorTickStep(chart As Object) As Object
        Return DirectCast(chart, PMT.GanttProperties.ChartProperties).MajorTickStep
    End Function

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Function GetChartMinorTickStep(chart As Object) As Object
        Return DirectCast(chart, PMT.GanttProperties.ChartProperties).MinorTickStep
    End Function

    ' As PMT/RCPSPinventory.GanttAccessors.vb
    Friend Function GetFileDialogFilterIndex(target As Object) As Integer
        Return DirectCast(target, FileDialog).FilterIndex
    End Function

    ' As PMT/rcpsp.GanttWrappers.vb
    Friend Function GetFontSizeInPoints(a As Object) As Single
        ' SizeInPoints converts from the font's own unit. For example, a 16-pixel font on a 96 dpi
        ' display reports 12 points.
        Return DirectCast(a, System.Drawing.Font).SizeInPoints
    End Function

    ' As PMT/RCPSPinventory.GanttAccessors.vb
    Friend Function GetOperationStyle(target As Object) As Object
        Return DirectCast(target, PMT.Operation).Style
    End Function

    ' As PMT/RCPSPinventory.GanttAccessors.vb
    Friend Function GetRedPen() As Object
        Return Pens.Red
    End Function

    ' As PMT/rcpsp.GanttWrappers.vb
    Friend Function GetResourceLabelFont(a As Object) As Object
        Return DirectCast(a, PMT.GanttProperties.ResourceProperties).LabelFont
    End Function

    ' As PMT/RCPSPinventory.GanttAccessors.vb
    Friend Function GetResourceLoadLabelFont(target As Object) As Object
        Return DirectCast(target, PMT.GanttProperties.ResourceProperties).LoadLabelFont
    End Function

    ' As PMT/PMT.POMGantt.Accessors.vb
    Friend Function GetTickStepLabelFont(target As PMT.GanttProperties.TickStep) As Font
        Return target.LabelFont
    End Function

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Function GetWhiteBrush() As Object
        ' Brushes.White and the pens below are shared system objects. They must not be disposed or
        ' changed, and their properties cannot be set.
        Return Brushes.White
    End Function

    ' As PMT/RCPSPinventory.GanttAccessors.vb
    Friend Function GetYellowGreenPen() As Object
        Return Pens.YellowGreen
    End Function

    ' As PMT/Uniloc.SharedHelpers.vb
    Friend Sub RunStartupTask()
    	Global.Bootstrap.Bootstrapper.WarmUp()
    End Sub

    ' As PMT/QualKon.ControlWrappers.vb
    Friend Sub SetFileDialogCheckPathExists(ByVal dialog As Object, ByVal value As Boolean)
        DirectCast(dialog, FileDialog).CheckPathExists = value
    End Sub

    ' As PMT/QualKon.ControlWrappers.vb
    Friend Sub SetFileDialogRestoreDirectory(ByVal dialog As Object, ByVal value As Boolean)
        ' Without this, browsing to another folder can change the process's current directory,
        ' and with it every relative path resolved later.
        DirectCast(dialog, FileDialog).RestoreDirectory = value
    End Sub

    ' As PMT/QualKon.ControlWrappers.vb
    Friend Sub SetFileDialogValidateNames(ByVal dialog As Object, ByVal value As Boolean)
        DirectCast(dialog, FileDialog).ValidateNames = value
    End Sub

    ' As PMT/Ablauf.UiHelpers.vb
    Friend Sub SetShowImageMargin(menu As Object, value As Boolean)
        DirectCast(menu, ToolStripDropDownMenu).ShowImageMargin = value
    End Sub

    ' As PMT/ABCLOT.LayoutHelpers.vb
    Friend Sub SuspendPanelLayout(target As Object)
        DirectCast(target, Control).SuspendLayout()
    End Sub
#End Region

#Region "PLSP screen (GanttChartForm2)"
    Friend Function GetSettingsResource(ByVal defaults As Object) As Object
        Return DirectCast(defaults, PMT.GanttProperties).Resource
    End Function

    Friend Function GetGridColumnCount(ByVal cols As Object) As Integer
        Return cols.Count
    End Function

    Friend Sub SetTabPageVisualStyle(ByVal page As Object, ByVal value As Boolean)
        DirectCast(page, TabPage).UseVisualStyleBackColor = value
    End Sub

    Friend Sub SetTabPageIndex(ByVal page As Object, ByVal value As Integer)
        DirectCast(page, TabPage).TabIndex = value
    End Sub

    ''' <summary>A number read from a result file, handed on as text.</summary>
    Friend Function ResolveValue(ByVal value As Object) As String
        Return CStr(value)
    End Function

    Friend Function ParseVbNumber(ByVal value As Object) As Double
        Return Val(value)
    End Function

    Friend Function BoxSingle(ByVal value As Object) As Object
        Return CSng(value)
    End Function

    Friend Sub RefreshGrid(ByVal grid As Object)
        DirectCast(grid, Control).Refresh()
    End Sub

    Friend Function ParseStringToSingle(ByVal value As Object) As Single
        Return CSng(value)
    End Function

    Friend Function PadTextLeft(ByVal text As Object, ByVal width As Integer) As String
        Return RSet(CStr(text), width)
    End Function

    Friend Function MaxSingle(ByVal first As Single, ByVal second As Single) As Single
        Return Math.Max(first, second)
    End Function

    Friend Function ConvertTextToDouble(ByVal value As Object) As Double
        Return CDbl(value)
    End Function

    Friend Sub SetTickStepLabelShift(ByVal tickStep As Object, ByVal value As Integer)
        tickStep.LabelShift = value
    End Sub

    Friend Sub SetTickStepDateFormat(ByVal tickStep As Object, ByVal value As Object)
        tickStep.DateFormat = value
    End Sub

    Friend Sub SetRowSize(ByVal band As Object, ByVal value As Integer)
        band.Size = value
    End Sub

    Friend Function GetSizerRowAt(ByVal rows As Object, ByVal index As Integer) As Object
        Return rows(index)
    End Function

    Friend Function GetLimeColor() As Color
        Return Color.Lime
    End Function




    ''' <summary>Puts a count box back to its upper limit and says why.</summary>
    Friend Sub ForwardIndexedValueToHelperB(ByVal box As Object, ByVal limit As Integer, ByVal message As Object)
        SetUpperLimit(box, limit, message)
    End Sub

    ''' <summary>Puts a count box back to its lower limit and says why.</summary>
    Friend Sub ForwardIndexedValueToHelperA(ByVal box As Object, ByVal limit As Integer, ByVal message As Object)
        SetLowerLimit(box, limit, message)
    End Sub

    Friend Sub AddGridKeyPressEdit(ByVal grid As Object, ByVal handler As KeyPressEditEventHandler)
        AddHandler DirectCast(grid, C1FlexGrid).KeyPressEdit, handler
    End Sub

    Friend Sub ResumeFormLayout(ByVal target As Object, ByVal performLayout As Boolean)
        DirectCast(target, Control).ResumeLayout(performLayout)
    End Sub

    Friend Sub PerformControlRelayout(ByVal target As Object)
        DirectCast(target, Control).PerformLayout()
    End Sub

    ''' <summary>Places and sizes the form as the program does (pomall.Zentrier).</summary>
    Friend Sub ReleaseObject(ByVal form As Object)
        PMT.pomall.Zentrier(form)
    End Sub

    Friend Function ParseIntegerString(ByVal value As Object) As Integer
        Return CInt(value)
    End Function


    Friend Function GetRandomValue() As Single
        Return Rnd()
    End Function

    Friend Function GetHorizontalScrollBarHeight() As Double
        Return SystemInformation.HorizontalScrollBarHeight
    End Function

    Friend Function GetFileNameStem(ByVal path As Object) As String
        Return IO.Path.GetFileNameWithoutExtension(CStr(path))
    End Function

    Friend Function GetFileDirectory(ByVal path As Object) As String
        Return IO.Path.GetDirectoryName(CStr(path))
    End Function

    Friend Sub ForwardValueToHelper(ByVal grid As Object, ByVal title As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, title)
    End Sub

    Friend Sub ForwardSecondaryToHelper(ByVal grid As Object, ByVal title As Object)
        PMT.pomall.fgDrucken(grid, title)
    End Sub

    Friend Sub ForwardRangeToHelperA(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Sub ForwardRangeToHelperB(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub
#End Region
#Region "PLSP screen (more)"
    Friend Function ShowInputBox(ByVal prompt As Object, ByVal title As Object, ByVal defaultResponse As Object, ByVal xPos As Integer, ByVal yPos As Integer) As String
        Return InputBox(CStr(prompt), CStr(title), CStr(defaultResponse), xPos, yPos)
    End Function

    Friend Sub FinishGridSetup(ByVal grid As Object)
        DirectCast(grid, C1FlexGrid).EndUpdate()
    End Sub

    Friend Function ConvertObjectToText(ByVal value As Object) As String
        Return CStr(value)
    End Function

    Friend Function BoxFloat(ByVal value As Object) As Object
        Return CSng(value)
    End Function

    Friend Sub AddControlKeyPress(ByVal target As Object, ByVal handler As KeyPressEventHandler)
        AddHandler DirectCast(target, Control).KeyPress, handler
    End Sub
#End Region
End Module
End Namespace
