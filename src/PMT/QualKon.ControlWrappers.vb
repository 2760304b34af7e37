' Shared pass-through helpers let form code drive WinForms controls, C1FlexGrid grids, a C1Sizer,
' FlexChart charts and a ChartPrinter through Object-typed arguments. Most of them cast an
' argument with DirectCast and do a single property read, property write or call, so a wrong
' runtime type fails inside the helper with InvalidCastException, and Nothing fails on the member
' access. No state is kept, but some helpers only make sense in sequence: grid, then Styles, then
' a named style, then its Border; an enumerator stepped with MoveNext before Current; and a file
' dialog configured, shown, then opened.
Imports System.IO
Imports System.Runtime.CompilerServices
Imports Microsoft.VisualBasic.CompilerServices
Imports C1.Win.C1FlexGrid
Imports Helpers

Namespace PMT
    Partial Public Class QualKon
        Inherits Form

        ''' <summary>
        ''' RowCol is the common base of C1FlexGrid Row and Column, so one setter serves both.
        ''' TextAlign affects that row's or column's scrollable cells, while the next helper's
        ''' TextAlignFixed affects only its fixed header cells.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetCellTextAlign(ByVal target As Object, ByVal value As TextAlignEnum)
            DirectCast(target, RowCol).TextAlign = value
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetCellFixedTextAlign(ByVal target As Object, ByVal value As TextAlignEnum)
            DirectCast(target, RowCol).TextAlignFixed = value
        End Sub

        ''' <summary>
        ''' Ends a paint suspension started with the grid's BeginUpdate so the grid repaints once
        ''' with all changes. Each BeginUpdate needs a matching call here, or the grid keeps
        ''' skipping repaints.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub EndGridUpdate(ByVal grid As Object)
            DirectCast(grid, C1FlexGridBase).EndUpdate()
        End Sub

        ''' <summary>
        ''' ProjectData builds the Exception that matches a Visual Basic runtime error number and
        ''' hands it back as Object. It is only returned here, not thrown.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function CreateProjectError(ByVal errorNumber As Integer) As Object
            Return ProjectData.CreateProjectError(errorNumber)
        End Function

        ''' <summary>
        ''' The VB &amp; operator treats a Nothing string as empty, so ConcatStrings("A", Nothing)
        ''' returns "A". A non-String argument such as an Integer throws InvalidCastException
        ''' instead of being converted.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function ConcatStrings(ByVal first As Object, ByVal second As Object) As Object
            Return DirectCast(first, String) & DirectCast(second, String)
        End Function

        ''' <summary>
        ''' Help.ShowHelp opens the help file or URL given in url, parented to the control's window.
        ''' The navigated overload below also picks a topic, index or search page through navigator
        ''' and param.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub ShowControlHelp(ByVal parent As Object, ByVal url As Object)
            Help.ShowHelp(DirectCast(parent, Control), DirectCast(url, String))
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub ShowControlHelpNavigated(ByVal parent As Object, ByVal url As Object, ByVal navigator As HelpNavigator, ByVal param As Object)
            Help.ShowHelp(DirectCast(parent, Control), DirectCast(url, String), navigator, param)
        End Sub

        ''' <summary>
        ''' Forwards the form unchanged to FlexGridHelpers.ConfigureFormControls and adds no logic
        ''' of its own.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetUpForm(ByVal target As Object)
            FlexGridHelpers.ConfigureFormControls(target)
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetFormWindowState(ByVal form As Object, ByVal state As FormWindowState)
            DirectCast(form, Form).WindowState = state
        End Sub

        ''' <summary>
        ''' With KeyPreview set to True, the form raises its key events before the focused control
        ''' does, so form-level shortcuts can see keys first.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetFormKeyPreview(ByVal form As Object, ByVal value As Boolean)
            DirectCast(form, Form).KeyPreview = value
        End Sub

        ''' <summary>
        ''' NumericUpDown rejects a Value outside Minimum..Maximum with ArgumentOutOfRangeException.
        ''' When changing limits and value together, set the limits first.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetNumericValue(ByVal control As Object, ByVal value As Decimal)
            DirectCast(control, NumericUpDown).Value = value
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetTextBoxText(ByVal textBox As Object, ByVal text As Object)
            DirectCast(textBox, TextBox).Text = DirectCast(text, String)
        End Sub

        ''' <summary>
        ''' Raising Minimum above the current Value pulls Value up to the new minimum. Lowering
        ''' Maximum below it pulls Value down, so these setters can change Value as a side effect.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetNumericMinimum(ByVal control As Object, ByVal value As Decimal)
            DirectCast(control, NumericUpDown).Minimum = value
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetNumericValue(ByVal control As Object) As Decimal
            Return DirectCast(control, NumericUpDown).Value
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetNumericMaximum(ByVal control As Object, ByVal value As Decimal)
            DirectCast(control, NumericUpDown).Maximum = value
        End Sub

        ''' <summary>
        ''' In C1FlexGrid, Cols.Count includes the fixed columns. With one fixed header column, a
        ''' count of 5 leaves four data columns, and lowering the count drops columns from the
        ''' right.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetColumnCount(ByVal columns As Object, ByVal count As Integer)
            DirectCast(columns, ColumnCollection).Count = count
        End Sub

        ''' <summary>
        ''' Fixed rows are the non-scrolling header rows at the top. Rows.Fixed = 1 makes row 0 the
        ''' header and data start at row 1.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetRowFixedCount(ByVal rows As Object, ByVal count As Integer)
            DirectCast(rows, RowCollection).Fixed = count
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetColumnFixedCount(ByVal columns As Object, ByVal count As Integer)
            DirectCast(columns, ColumnCollection).Fixed = count
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetColumnCount(ByVal columns As Object) As Integer
            Return DirectCast(columns, ColumnCollection).Count
        End Function

        ''' <summary>
        ''' Row and column indices are inclusive and count from the grid's first fixed row and
        ''' column. GetGridCellRange(g, 1, 1, 1, 3) covers three cells of row 1.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetGridCellRange(ByVal grid As Object, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer) As CellRange
            Return DirectCast(grid, C1FlexGridBase).GetCellRange(row1, col1, row2, col2)
        End Function

        ''' <summary>
        ''' CellStyle objects are shared by every cell that uses them, so changing BackColor or
        ''' ForeColor here recolors all of those cells at once.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetCellBackColor(ByVal style As Object, ByVal color As Color)
            DirectCast(style, CellStyle).BackColor = color
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetBlueColor() As Color
            Return Color.Blue
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetCellForeColor(ByVal style As Object, ByVal color As Color)
            DirectCast(style, CellStyle).ForeColor = color
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetGridAllowSorting(ByVal grid As Object, ByVal value As AllowSortingEnum)
            DirectCast(grid, C1FlexGridBase).AllowSorting = value
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetGridHighLight(ByVal grid As Object, ByVal value As HighLightEnum)
            DirectCast(grid, C1FlexGridBase).HighLight = value
        End Sub

        ''' <summary>
        ''' This takes the BorderStyleEnum from C1FlexGrid.Util.BaseControls, which sets the
        ''' control's outer frame. SetCellBorderStyle further down takes the different
        ''' C1FlexGrid.BorderStyleEnum for cell borders, and the two enums are not interchangeable.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetScrollableBorderStyle(ByVal control As Object, ByVal value As C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
            DirectCast(control, C1.Win.C1FlexGrid.Util.BaseControls.ScrollableControl).BorderStyle = value
        End Sub

        ''' <summary>
        ''' Returns the grid's CellStyleCollection. The accessors below pick named styles from it:
        ''' EmptyArea for the region past the last row and column, Fixed for header cells and Editor
        ''' for a cell being edited.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetGridStyles(ByVal grid As Object) As Object
            Return DirectCast(grid, C1FlexGridBase).Styles
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetCellStyleEmptyArea(ByVal styles As Object) As Object
            Return DirectCast(styles, CellStyleCollection).EmptyArea
        End Function

        ''' <summary>
        ''' Returns the live CellBorder of the style, so a later SetCellBorderStyle on it changes
        ''' the border of every cell using that style.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetCellStyleBorder(ByVal style As Object) As Object
            Return DirectCast(style, CellStyle).Border
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetCellBorderStyle(ByVal border As Object, ByVal value As C1.Win.C1FlexGrid.BorderStyleEnum)
            DirectCast(border, CellBorder).Style = value
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetCellStyleFixed(ByVal styles As Object) As Object
            Return DirectCast(styles, CellStyleCollection).Fixed
        End Function

        ''' <summary>
        ''' SystemColors.Window follows the user's current Windows color scheme rather than a fixed
        ''' value.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetWindowColor() As Color
            Return SystemColors.Window
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetCellStyleEditor(ByVal styles As Object) As Object
            Return DirectCast(styles, CellStyleCollection).Editor
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetGreenYellowColor() As Color
            Return Color.GreenYellow
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetGridAllowEditing(ByVal grid As Object, ByVal value As Boolean)
            DirectCast(grid, C1FlexGridBase).AllowEditing = value
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub RefreshControl(ByVal control As Object)
            DirectCast(control, Control).Refresh()
        End Sub

        ''' <summary>
        ''' Font objects are handed through as Object. A container's font is inherited by child
        ''' controls that have not set their own, so setting it here can restyle the whole tool
        ''' strip's items.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetToolStripFont(ByVal toolStrip As Object) As Object
            Return DirectCast(toolStrip, ToolStrip).Font
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetToolStripFont(ByVal toolStrip As Object, ByVal value As Object)
            DirectCast(toolStrip, ToolStrip).Font = DirectCast(value, System.Drawing.Font)
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetToolStripAutoSize(ByVal toolStrip As Object, ByVal value As Boolean)
            DirectCast(toolStrip, ToolStrip).AutoSize = value
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetSizerSplitterWidth(ByVal sizer As Object, ByVal width As Integer)
            DirectCast(sizer, C1.Win.C1Sizer.C1Sizer).SplitterWidth = width
        End Sub

        ''' <summary>
        ''' The enumerator only works in the order used by MoveEnumeratorNext and
        ''' GetEnumeratorCurrent: call MoveNext first, and read Current only while the last MoveNext
        ''' returned True.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetControlEnumerator(ByVal controls As Object) As Object
            Return DirectCast(controls, Control.ControlCollection).GetEnumerator()
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetEnumeratorCurrent(ByVal enumerator As Object) As Object
            Return DirectCast(enumerator, IEnumerator).Current
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetControlFont(ByVal control As Object) As Object
            Return DirectCast(control, Control).Font
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetControlFont(ByVal control As Object, ByVal value As Object)
            DirectCast(control, Control).Font = DirectCast(value, System.Drawing.Font)
        End Sub

        ''' <summary>
        ''' Returns False once the last control has been passed, which ends a loop that pairs this
        ''' with GetEnumeratorCurrent.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function MoveEnumeratorNext(ByVal enumerator As Object) As Boolean
            Return DirectCast(enumerator, IEnumerator).MoveNext()
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetGridFont(ByVal grid As Object) As Object
            Return DirectCast(grid, C1FlexGrid).Font
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetGridFont(ByVal grid As Object, ByVal value As Object)
            DirectCast(grid, C1FlexGrid).Font = DirectCast(value, System.Drawing.Font)
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetButtonAutoSize(ByVal button As Object, ByVal value As Boolean)
            DirectCast(button, ButtonBase).AutoSize = value
        End Sub

        ''' <summary>
        ''' Returns the My.Forms collection of default form instances. GetFormHostForm reads its
        ''' NCForm property, which creates that default instance on first access and again after it
        ''' has been disposed.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetSharedInstance() As Object
            Return My.Forms
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetFormHostForm(ByVal forms As Object) As Object
            Return DirectCast(forms, My.MyProject.MyForms).NCForm
        End Function

        ''' <summary>
        ''' ShowDialog blocks until the form closes and returns the DialogResult it was closed with,
        ''' with owner as the parent window. It throws InvalidOperationException if the form is
        ''' already visible.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function ShowFormDialog(ByVal form As Object, ByVal owner As Object) As DialogResult
            Return DirectCast(form, Form).ShowDialog(DirectCast(owner, IWin32Window))
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetNumericMinimum(ByVal control As Object) As Decimal
            Return DirectCast(control, NumericUpDown).Minimum
        End Function

        ''' <summary>
        ''' Decimal.Compare returns a negative value, zero or a positive value. It is often used
        ''' with GetNumericMinimum, for example comparing 5 with 2 gives a positive result.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function CompareDecimals(ByVal first As Decimal, ByVal second As Decimal) As Integer
            Return Decimal.Compare(first, second)
        End Function

        ''' <summary>
        ''' CInt rounds half to even, so 2.5 becomes 2 and 3.5 becomes 4. Values outside the Int32
        ''' range throw OverflowException.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function ConvertDecimalToInt(ByVal value As Decimal) As Integer
            Return CInt(value)
        End Function

        ''' <summary>
        ''' Forwards the value to FlexGridHelpers.ParseSingleValue and returns its Single unchanged.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function ConvertToFloat(ByVal value As Object) As Single
            Return FlexGridHelpers.ParseSingleValue(value)
        End Function

        ''' <summary>
        ''' Val reads the leading number, skips spaces and stops at the first character it cannot
        ''' use. It always takes a period as the decimal point whatever the culture: Val("12.5 mm")
        ''' is 12.5, Val("abc") is 0 and a Nothing string gives 0.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function ParseNumericString(ByVal value As Object) As Double
            Return Val(DirectCast(value, String))
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetFormText(ByVal form As Object) As Object
            Return DirectCast(form, Form).Text
        End Function

        ''' <summary>
        ''' MsgBox returns which button was clicked. If the title is Nothing, the application's
        ''' title is shown instead.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function ShowMessageBox(ByVal prompt As Object, ByVal style As MsgBoxStyle, ByVal title As Object) As MsgBoxResult
            Return MsgBox(prompt, style, title)
        End Function

        ''' <summary>
        ''' Focus returns False when the control cannot take focus, for example while it is hidden
        ''' or disabled.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function FocusControl(ByVal control As Object) As Boolean
            Return DirectCast(control, Control).Focus()
        End Function

        ''' <summary>
        ''' SourceControl is the control the context menu was last opened over. This is how one
        ''' shared menu handler can tell which grid it acts on.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetContextMenuSourceControl(ByVal menu As Object) As Object
            Return DirectCast(menu, ContextMenuStrip).SourceControl
        End Function

        ''' <summary>
        ''' The next four helpers forward their arguments to FlexGridHelpers unchanged. Note that
        ''' CopyWholeGrid calls SortMatrix and CopyGridAsReport calls ExportMatrixReport, so their
        ''' behavior is whatever those calls do.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub PrintGrid(ByVal first As Object, ByVal second As Object)
            FlexGridHelpers.PrintGridReport(first, second)
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SaveGridToFile(ByVal first As Object, ByVal second As Object)
            FlexGridHelpers.ExportGridToFile(first, second)
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetControlName(ByVal control As Object) As Object
            Return DirectCast(control, Control).Name
        End Function

        ''' <summary>
        ''' StrComp returns -1, 0 or 1 and treats Nothing as an empty string. With textCompare True,
        ''' case is ignored, so "a" vs "A" gives 0. In binary mode, "a" vs "A" gives 1 because
        ''' lowercase code points sort higher.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function CompareStrings(ByVal left As Object, ByVal right As Object, ByVal textCompare As Boolean) As Integer
            Return StrComp(DirectCast(left, String), DirectCast(right, String), If(textCompare, CompareMethod.Text, CompareMethod.Binary))
        End Function

        ''' <summary>
        ''' Rows.Count includes the fixed rows: one header row plus ten data rows gives 11.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetRowCount(ByVal rows As Object) As Integer
            Return DirectCast(rows, RowCollection).Count
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub CopyGridAsReport(ByVal grid As Object, ByVal first As Integer, ByVal second As Integer)
            FlexGridHelpers.ExportMatrixReport(grid, first, second)
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub CopyWholeGrid(ByVal grid As Object, ByVal first As Integer, ByVal second As Integer)
            FlexGridHelpers.SortMatrix(grid, first, second)
        End Sub

        ''' <summary>
        ''' The filter string lists description|pattern pairs joined by |, for example
        ''' "Text|*.txt|All|*.*". An odd number of parts throws ArgumentException.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetFileDialogFilter(ByVal dialog As Object, ByVal filter As Object)
            DirectCast(dialog, FileDialog).Filter = DirectCast(filter, String)
        End Sub

        ''' <summary>
        ''' DefaultExt is given without a dot and is appended only when the typed file name has no
        ''' extension.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetFileDialogDefaultExt(ByVal dialog As Object, ByVal extension As Object)
            DirectCast(dialog, FileDialog).DefaultExt = DirectCast(extension, String)
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetFileDialogFileName(ByVal dialog As Object, ByVal fileName As Object)
            DirectCast(dialog, FileDialog).FileName = DirectCast(fileName, String)
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetSaveDialogOverwritePrompt(ByVal dialog As Object, ByVal value As Boolean)
            DirectCast(dialog, SaveFileDialog).OverwritePrompt = value
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetFileDialogCheckPathExists(ByVal dialog As Object, ByVal value As Boolean)
            DirectCast(dialog, FileDialog).CheckPathExists = value
        End Sub

        ''' <summary>
        ''' RestoreDirectory puts the process current directory back after the dialog closes, so
        ''' relative paths used elsewhere keep resolving as before.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetFileDialogRestoreDirectory(ByVal dialog As Object, ByVal value As Boolean)
            DirectCast(dialog, FileDialog).RestoreDirectory = value
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetFileDialogValidateNames(ByVal dialog As Object, ByVal value As Boolean)
            DirectCast(dialog, FileDialog).ValidateNames = value
        End Sub

        ''' <summary>
        ''' Returns OK only when the user confirmed a choice. Read the file name or open the file
        ''' only after that.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function ShowCommonDialog(ByVal dialog As Object, ByVal owner As Object) As DialogResult
            Return DirectCast(dialog, CommonDialog).ShowDialog(DirectCast(owner, IWin32Window))
        End Function

        ''' <summary>
        ''' Visible reads False while any parent is hidden, even if this control's own Visible was
        ''' set to True.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetControlVisible(ByVal control As Object) As Boolean
            Return DirectCast(control, Control).Visible
        End Function

        ''' <summary>
        ''' OpenFile creates or truncates the chosen file and returns a read/write stream. The
        ''' caller owns it and must close it.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function OpenSaveFileStream(ByVal dialog As Object) As Object
            Return DirectCast(dialog, SaveFileDialog).OpenFile()
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetFileDialogFileName(ByVal dialog As Object) As Object
            Return DirectCast(dialog, FileDialog).FileName
        End Function

        ''' <summary>
        ''' String.Split keeps empty entries between adjacent separators: "a,,b" split on ',' gives
        ''' "a", "", "b".
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function SplitString(ByVal text As Object, ByVal separators As Object) As Object
            Return DirectCast(text, String).Split(DirectCast(separators, Char()))
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function GetTypeFromRuntimeHandle(ByVal handle As RuntimeTypeHandle) As Type
            Return Type.GetTypeFromHandle(handle)
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function ConvertObjectToString(ByVal value As Object) As Object
            Return CStr(value)
        End Function

        ''' <summary>
        ''' Enum.Parse accepts member names, numeric strings and comma-separated names for flag
        ''' enums. Text matching no member throws ArgumentException, and ignoreCase relaxes only the
        ''' name match.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function ParseEnumValue(ByVal enumType As Type, ByVal value As Object, ByVal ignoreCase As Boolean) As Object
            Return [Enum].Parse(enumType, DirectCast(value, String), ignoreCase)
        End Function

        ''' <summary>
        ''' SaveImage writes the chart as an image of the given format and pixel size into the
        ''' stream, starting at its current position.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SaveChartImage(ByVal chart As Object, ByVal stream As Object, ByVal format As C1.Win.Chart.ImageFormat, ByVal width As Integer, ByVal height As Integer)
            DirectCast(chart, C1.Win.Chart.FlexChartBase).SaveImage(DirectCast(stream, Stream), format, width, height)
        End Sub

        ''' <summary>
        ''' GDI+ reads from the stream lazily, so it must stay open for as long as the returned
        ''' Image is used.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function LoadImageFromStream(ByVal stream As Object) As Object
            Return Image.FromStream(DirectCast(stream, Stream))
        End Function

        ''' <summary>
        ''' Clipboard.SetImage needs an STA thread and replaces the current clipboard contents.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SetClipboardImage(ByVal picture As Object)
            Clipboard.SetImage(DirectCast(picture, Image))
        End Sub

        ''' <summary>
        ''' These helpers open the ChartPrinter page setup dialog, its printer setup dialog and the
        ''' print of the chart at the chosen PrintScale.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub ShowPageSetup(ByVal printer As Object)
            DirectCast(printer, C1.Chart.Printing.ChartPrinter).PageSetup()
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub ShowPrintSetup(ByVal printer As Object)
            DirectCast(printer, C1.Chart.Printing.ChartPrinter).PrintSetup()
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub PrintChartWithScale(ByVal printer As Object, ByVal scale As C1.Chart.Printing.ChartPrinter.PrintScale)
            DirectCast(printer, C1.Chart.Printing.ChartPrinter).PrintCtrl(scale)
        End Sub

        ''' <summary>
        ''' Select activates the control without returning a result, unlike FocusControl, which
        ''' reports whether focus was taken.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Sub SelectControl(ByVal control As Object)
            DirectCast(control, Control).Select()
        End Sub

    End Class
End Namespace
