' Gives the rest of the module narrow, Object-typed entry points to Visual Basic runtime
' functions, C1FlexGrid members, WinForms control and form properties, the clipboard, Double math
' and the VB Collection. Most wrappers pass their Object arguments through DirectCast to the exact
' type the underlying member takes, so a value of the wrong runtime type raises
' InvalidCastException instead of being converted, while Nothing passes through the cast
' unchanged. Grid work is meant to be bracketed by BeginGridUpdate and EndGridUpdate. Control
' lists are walked through GetControls, GetControlEnumerator, MoveToNext and GetCurrentItem, in
' that order. Several members only forward to other FlexGridHelpers routines and add no logic of
' their own.
Imports C1.Win.C1FlexGrid
Imports Microsoft.VisualBasic.CompilerServices

Namespace Helpers
Partial Module FlexGridHelpers

    ''' <summary>
    ''' Each named-color getter such as this one returns a fixed System.Drawing known color and
    ''' reads no state, so repeated calls give equal values.
    ''' </summary>
    Friend Function GetOrchid() As Color
        Return Color.Orchid
    End Function

    Friend Function GetFuchsia() As Color
        Return Color.Fuchsia
    End Function

    Friend Function GetGreenYellow() As Color
        Return Color.GreenYellow
    End Function

    Friend Function GetLightSkyBlue() As Color
        Return Color.LightSkyBlue
    End Function

    Friend Function GetDodgerBlue() As Color
        Return Color.DodgerBlue
    End Function

    Friend Function GetPlum() As Color
        Return Color.Plum
    End Function

    Friend Function GetOrange() As Color
        Return Color.Orange
    End Function

    Friend Function GetPaleGreen() As Color
        Return Color.PaleGreen
    End Function

    Friend Function GetLightBlue() As Color
        Return Color.LightBlue
    End Function

    ''' <summary>
    ''' Each argument must be a String or Nothing; DirectCast does not convert, so a boxed number
    ''' throws, while Nothing joins as empty, e.g. ("a", Nothing, "b", "c") gives "abc".
    ''' </summary>
    Friend Function ConcatFour(first As Object,
                               second As Object,
                               third As Object,
                               fourth As Object) As Object
        Return DirectCast(first, String) & DirectCast(second, String) & DirectCast(third, String) & DirectCast(fourth, String)
    End Function

    ''' <summary>
    ''' String.Replace throws when text or oldValue is Nothing or oldValue is empty; matching is
    ''' ordinal and case-sensitive, so replacing "A" in "aA" changes only the second character.
    ''' </summary>
    Friend Function ReplaceText(text As Object,
                                oldValue As Object,
                                newValue As Object) As Object
        Return DirectCast(text, String).Replace(DirectCast(oldValue, String), DirectCast(newValue, String))
    End Function

    ''' <summary>
    ''' Returns -1, 0 or 1 as StrComp does, with Nothing treated as an empty string; "abc" against
    ''' "ABC" gives 0 when textCompare is True and 1 when it is False, because binary order compares
    ''' character codes.
    ''' </summary>
    Friend Function CompareStrings(left As Object,
                                   right As Object,
                                   textCompare As Boolean) As Integer
        Return StrComp(DirectCast(left, String), DirectCast(right, String), If(textCompare, CompareMethod.Text, CompareMethod.Binary))
    End Function

    ''' <summary>
    ''' CSng parses with the current culture, so the decimal separator accepted depends on locale;
    ''' text that is not numeric raises InvalidCastException.
    ''' </summary>
    Friend Function ParseSingle(value As Object) As Single
        Return CSng(DirectCast(value, String))
    End Function

    Friend Function GetVariantType(value As Object) As VariantType
        Return VarType(value)
    End Function

    ''' <summary>
    ''' Like ParseSingle, this follows the current culture and throws InvalidCastException for text
    ''' that is not numeric.
    ''' </summary>
    Friend Function ParseDouble(value As Object) As Double
        Return CDbl(DirectCast(value, String))
    End Function

    Friend Function ToFloatValue(value As Object) As Single
        Return ParseSingleValue(value)
    End Function

    ''' <summary>
    ''' Must be paired with EndGridUpdate on the same grid, best in a Finally block; without the
    ''' matching call the grid stays in update mode and does not repaint.
    ''' </summary>
    Friend Sub BeginGridUpdate(grid As Object)
        DirectCast(grid, C1FlexGridBase).BeginUpdate()
    End Sub

    Friend Function GetGridRows(grid As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).Rows
    End Function

    ''' <summary>
    ''' The count includes fixed rows, so on a grid with one header row and ten data rows it returns
    ''' 11.
    ''' </summary>
    Friend Function GetRowCount(rows As Object) As Integer
        Return DirectCast(rows, RowCollection).Count
    End Function

    Friend Function GetGridCols(grid As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).Cols
    End Function

    Friend Function GetColumnCount(cols As Object) As Integer
        Return DirectCast(cols, ColumnCollection).Count
    End Function

    Friend Function GetGridCellRange(grid As Object,
                                     row1 As Integer,
                                     col1 As Integer,
                                     row2 As Integer,
                                     col2 As Integer) As CellRange
        ' Indices are grid positions that count fixed rows and columns, the same numbering
        ' GetCellValue and SelectGridRange use.
        Return DirectCast(grid, C1FlexGridBase).GetCellRange(row1, col1, row2, col2)
    End Function

    ''' <summary>
    ''' Fills the Visual Basic Err object from ex, so Err.Number and Err.Description report it until
    ''' ResetProjectError clears it; the two bracket a Catch block so a handled error does not
    ''' linger in later Err checks.
    ''' </summary>
    Friend Sub RecordProjectError(ex As Object)
        ProjectData.SetProjectError(DirectCast(ex, Exception))
    End Sub

    Friend Sub ResetProjectError()
        ProjectData.ClearProjectError()
    End Sub

    Friend Sub EndGridUpdate(grid As Object)
        DirectCast(grid, C1FlexGridBase).EndUpdate()
    End Sub

    ''' <summary>
    ''' Assigns a member chosen by name at run time; arguments, argumentNames and typeArguments must
    ''' be Object(), String() and Type() arrays or Nothing, and a name that matches no member raises
    ''' MissingMemberException.
    ''' </summary>
    Friend Sub SetLateProperty(instance As Object,
                               targetType As Type,
                               memberName As Object,
                               arguments As Object,
                               argumentNames As Object,
                               typeArguments As Object)
        NewLateBinding.LateSet(instance, targetType, DirectCast(memberName, String), DirectCast(arguments, Object()), DirectCast(argumentNames, String()), DirectCast(typeArguments, Type()))
    End Sub

    ''' <summary>
    ''' Reads a member by name like SetLateProperty; copyBack is a Boolean array parallel to
    ''' arguments that marks which argument values are to be copied back to the caller after the
    ''' call, as with ByRef parameters.
    ''' </summary>
    Friend Function GetLateProperty(instance As Object,
                                    targetType As Type,
                                    memberName As Object,
                                    arguments As Object,
                                    argumentNames As Object,
                                    typeArguments As Object,
                                    copyBack As Object) As Object
        Return NewLateBinding.LateGet(instance, targetType, DirectCast(memberName, String), DirectCast(arguments, Object()), DirectCast(argumentNames, String()), DirectCast(typeArguments, Type()), DirectCast(copyBack, Boolean()))
    End Function

    ''' <summary>
    ''' Returns the same reference it receives; nothing is cloned, so caller and result refer to the
    ''' same object.
    ''' </summary>
    Friend Function CopyObjectValue(value As Object) As Object
        Return value
    End Function

    ''' <summary>
    ''' Len on an Object gives 0 for Nothing and the character count for a String; unlike
    ''' GetStringLength, it also accepts non-string values, for which Len returns a storage size
    ''' rather than a text length.
    ''' </summary>
    Friend Function GetLength(value As Object) As Integer
        Return Len(value)
    End Function

    ''' <summary>
    ''' Format applies a VB format string, so Format(3.14159, "0.00") gives "3.14"; style must be a
    ''' String or Nothing.
    ''' </summary>
    Friend Function FormatValue(expression As Object,
                                style As Object) As Object
        Return Format(expression, DirectCast(style, String))
    End Function

    Friend Function ConcatThree(first As Object,
                                second As Object,
                                third As Object) As Object
        Return DirectCast(first, String) & DirectCast(second, String) & DirectCast(third, String)
    End Function

    ''' <summary>
    ''' Shows a modal box and blocks the calling thread until the user closes it; the result names
    ''' the button pressed.
    ''' </summary>
    Friend Function ShowMessageBox(prompt As Object,
                                   buttons As MsgBoxStyle,
                                   title As Object) As MsgBoxResult
        Return MsgBox(prompt, buttons, title)
    End Function

    ''' <summary>
    ''' Str puts a leading space before non-negative numbers and always uses a period as the decimal
    ''' separator, so 5 gives " 5"; SingleToText and IntToText instead follow the current culture
    ''' and add no space.
    ''' </summary>
    Friend Function ToStringValue(value As Object) As Object
        Return Str(value)
    End Function

    Friend Sub SetControlText(target As Object,
                              text As Object)
        DirectCast(target, Control).Text = DirectCast(text, String)
    End Sub

    ''' <summary>
    ''' Focus returns False when the control cannot take focus, for example when it is hidden or
    ''' disabled, so callers can tell whether focus actually moved.
    ''' </summary>
    Friend Function FocusControl(target As Object) As Boolean
        Return DirectCast(target, Control).Focus()
    End Function

    Friend Function GetStringLength(value As Object) As Integer
        Return Len(DirectCast(value, String))
    End Function

    ''' <summary>
    ''' InStr is 1-based and returns 0 when searchText is absent, so InStr("Grid", "id") gives 3; an
    ''' empty searchText returns 1, and CompareMethod.Text makes the match case-insensitive.
    ''' </summary>
    Friend Function FindSubstring(text As Object,
                                  searchText As Object,
                                  compareMode As CompareMethod) As Integer
        Return InStr(DirectCast(text, String), DirectCast(searchText, String), compareMode)
    End Function

    Friend Function SingleToText(value As Single) As Object
        Return CStr(value)
    End Function

    Friend Function ToSafeString(value As Object) As Object
        Return GetDisplayText(value)
    End Function

    Friend Function ConcatTwo(first As Object,
                              second As Object) As Object
        Return DirectCast(first, String) & DirectCast(second, String)
    End Function

    Friend Function IntToText(value As Integer) As Object
        Return CStr(value)
    End Function

    ''' <summary>
    ''' Math.Round without a mode rounds halves to the even neighbour: 2.5 gives 2 and 3.5 gives 4.
    ''' </summary>
    Friend Function RoundValue(value As Double) As Double
        Return Math.Round(value)
    End Function

    ''' <summary>
    ''' Clipboard access needs an STA thread; on any other thread it throws ThreadStateException.
    ''' </summary>
    Friend Sub ClearClipboard()
        Clipboard.Clear()
    End Sub

    Friend Function GetCellValue(grid As Object,
                                 row As Integer,
                                 col As Integer) As Object
        ' On a grid with fixed rows and columns, (0, 0) is the top-left header cell, and the first
        ' data cell sits after the fixed ones.
        Return DirectCast(grid, C1FlexGridBase).Item(row, col)
    End Function

    Friend Function ObjectToText(value As Object) As Object
        Return CStr(value)
    End Function

    ''' <summary>
    ''' Clipboard.SetText throws ArgumentNullException for Nothing or an empty string, so text must
    ''' have content; ClearClipboard is the way to empty the clipboard.
    ''' </summary>
    Friend Sub SetClipboardText(text As Object)
        Clipboard.SetText(DirectCast(text, String))
    End Sub

    Friend Function CompareObjectsEqual(left As Object,
                                        right As Object,
                                        textCompare As Boolean) As Boolean
        ' Follows the rules of VB's = operator: "A" equals "a" when textCompare is True but not
        ' when it is False, Nothing equals an empty string or zero, and types that cannot be
        ' compared raise InvalidCastException.
        Return Operators.ConditionalCompareObjectEqual(left, right, textCompare)
    End Function

    Friend Sub SetCellValue(grid As Object,
                            row As Integer,
                            col As Integer,
                            value As Object)
        DirectCast(grid, C1FlexGridBase).Item(row, col) = value
    End Sub

    Friend Function ContainsText(text As Object,
                                 searchText As Object) As Boolean
        ' String.Contains is ordinal and case-sensitive; an empty searchText gives True, and a
        ' searchText of Nothing throws ArgumentNullException.
        Return DirectCast(text, String).Contains(DirectCast(searchText, String))
    End Function

    Friend Function ConcatStrings(values As Object) As Object
        ' values must be a String() array; Nothing elements add nothing, so {"a", Nothing, "b"}
        ' gives "ab".
        Return String.Concat(DirectCast(values, String()))
    End Function

    Friend Sub SelectGridRange(grid As Object,
                               row1 As Integer,
                               col1 As Integer,
                               row2 As Integer,
                               col2 As Integer)
        DirectCast(grid, C1FlexGridBase).Select(row1, col1, row2, col2)
    End Sub

    Friend Function GetClipText(grid As Object) As Object
        ' Clip returns the currently selected cells as text joined by the grid's clip separators,
        ' so SelectGridRange must run first to choose the cells it covers.
        Return DirectCast(grid, C1FlexGridBase).Clip
    End Function

    Friend Sub SetTopRow(grid As Object,
                         row As Integer)
        ' Scrolls the grid vertically so that row heads the scrollable area; SetLeftColumn does
        ' the same horizontally with LeftCol.
        DirectCast(grid, C1FlexGridBase).TopRow = row
    End Sub

    Friend Sub SetLeftColumn(grid As Object,
                             col As Integer)
        DirectCast(grid, C1FlexGridBase).LeftCol = col
    End Sub

    Friend Function NormalizeDouble(value As Double) As Double
        Return NormalCumulative(value)
    End Function

    Friend Function PowerOf(number As Double,
                            exponent As Double) As Double
        ' On Doubles ^ gives 2 ^ 0.5 ≈ 1.4142, and a negative number with a fractional exponent
        ' yields NaN rather than an exception.
        Return number ^ exponent
    End Function

    Friend Function TransformDouble(value As Double) As Double
        Return NormalDensity(value)
    End Function

    Friend Function SquareRoot(value As Double) As Double
        ' A negative value gives NaN, not an exception.
        Return Math.Sqrt(value)
    End Function

    Friend Function ExponentialOf(value As Double) As Double
        Return Math.Exp(value)
    End Function

    Friend Function AbsoluteValue(value As Double) As Double
        Return Math.Abs(value)
    End Function

    Friend Function CalculateDouble(value As Double) As Double
        Return PolynomialApproximation(value)
    End Function

    Friend Function TruncateToInteger(value As Double) As Double
        ' Int rounds toward negative infinity, so 2.7 gives 2 but -2.5 gives -3, and the result
        ' stays a Double.
        Return Int(value)
    End Function

    Friend Function EvaluateDouble(value As Double) As Double
        Return NormalCdf(value)
    End Function

    Friend Function NaturalLogarithm(value As Double) As Double
        ' Math.Log is the natural logarithm; 0 gives negative infinity and negative values give
        ' NaN.
        Return Math.Log(value)
    End Function

    Friend Sub InitializeArrayData(target As Object,
                                   fieldHandle As RuntimeFieldHandle)
        ' Copies the static initial data identified by fieldHandle into target; the array must
        ' already exist with an element type and length whose total size matches that data, or
        ' InitializeArray throws.
        System.Runtime.CompilerServices.RuntimeHelpers.InitializeArray(DirectCast(target, Array), fieldHandle)
    End Sub

    Friend Function GetControls(target As Object) As Object
        Return DirectCast(target, Control).Controls
    End Function

    ''' <summary>
    ''' The enumerator starts before the first control; callers call MoveToNext first and read
    ''' GetCurrentItem only while it returned True.
    ''' </summary>
    Friend Function GetControlEnumerator(controlList As Object) As Object
        Return DirectCast(controlList, Control.ControlCollection).GetEnumerator()
    End Function

    Friend Function GetCurrentItem(enumerator As Object) As Object
        Return DirectCast(enumerator, IEnumerator).Current
    End Function

    Friend Function GetWhite() As Color
        Return Color.White
    End Function

    Friend Sub SetForeColor(target As Object,
                            newColor As Color)
        DirectCast(target, Control).ForeColor = newColor
    End Sub

    Friend Sub SetBackColor(target As Object,
                            newColor As Color)
        DirectCast(target, Control).BackColor = newColor
    End Sub

    Friend Sub SetToolStripRenderer(target As Object,
                                    newRenderer As Object)
        DirectCast(target, ToolStrip).Renderer = DirectCast(newRenderer, ToolStripRenderer)
    End Sub

    ''' <summary>
    ''' Invalidate only marks the control for repainting, and the paint happens later on the UI
    ''' message loop.
    ''' </summary>
    Friend Sub InvalidateControl(target As Object)
        DirectCast(target, Control).Invalidate()
    End Sub

    Friend Function MoveToNext(enumerator As Object) As Boolean
        Return DirectCast(enumerator, IEnumerator).MoveNext()
    End Function

    ''' <summary>
    ''' target must implement IDisposable, or the cast throws before Dispose runs.
    ''' </summary>
    Friend Sub DisposeObject(target As Object)
        DirectCast(target, IDisposable).Dispose()
    End Sub

    Friend Sub SetWindowState(target As Object,
                              state As FormWindowState)
        DirectCast(target, Form).WindowState = state
    End Sub

    Friend Sub SetStartPosition(target As Object,
                                position As FormStartPosition)
        ' StartPosition is read when the form is first shown, so it must be set before then; a
        ' point set through SetFormLocation is kept only when StartPosition is Manual.
        DirectCast(target, Form).StartPosition = position
    End Sub

    Friend Sub SetFormSize(target As Object,
                           newSize As Size)
        DirectCast(target, Form).Size = newSize
    End Sub

    Friend Sub SetFormLocation(target As Object,
                               newLocation As Point)
        DirectCast(target, Form).Location = newLocation
    End Sub

    Friend Sub SetMinimumFormSize(target As Object,
                                  newSize As Size)
        ' If the form is currently smaller than MinimumSize it is enlarged at once, and later
        ' SetFormSize calls below it are raised to it.
        DirectCast(target, Form).MinimumSize = newSize
    End Sub

    Friend Function GetFormText(target As Object) As Object
        Return DirectCast(target, Form).Text
    End Function

    Friend Function ResolveObjectValue(value As Object) As Object
        Return GetResolvedValue(value)
    End Function

    Friend Function TrimText(text As Object) As Object
        Return Trim(DirectCast(text, String))
    End Function

    Friend Function GetControlName(target As Object) As Object
        Return DirectCast(target, Control).Name
    End Function

    Friend Sub AssignValue(target As Object,
                           value As Object)
        ProcessBindingUpdates(target, value)
    End Sub

    Friend Sub SetFormBackColor(target As Object,
                                newColor As Color)
        DirectCast(target, Form).BackColor = newColor
    End Sub

    Friend Sub SetUseVisualStyleBackColor(target As Object,
                                          useVisualStyle As Boolean)
        ' While this is True the button paints with the visual-style background, so a BackColor
        ' set through SetButtonBackColor may not show.
        DirectCast(target, ButtonBase).UseVisualStyleBackColor = useVisualStyle
    End Sub

    Friend Sub SetFlatStyle(target As Object,
                            style As FlatStyle)
        ' The border size and color set through GetFlatAppearance apply only when the style is
        ' FlatStyle.Flat.
        DirectCast(target, ButtonBase).FlatStyle = style
    End Sub

    Friend Function GetFlatAppearance(target As Object) As Object
        Return DirectCast(target, ButtonBase).FlatAppearance
    End Function

    Friend Sub SetBorderSize(appearance As Object,
                             size As Integer)
        ' BorderSize must be zero or more; a negative value throws ArgumentOutOfRangeException.
        DirectCast(appearance, FlatButtonAppearance).BorderSize = size
    End Sub

    Friend Sub SetBorderColor(appearance As Object,
                              newColor As Color)
        DirectCast(appearance, FlatButtonAppearance).BorderColor = newColor
    End Sub

    Friend Sub SetButtonBackColor(target As Object,
                                  newColor As Color)
        DirectCast(target, ButtonBase).BackColor = newColor
    End Sub

    Friend Sub SetControlWidth(target As Object,
                               newWidth As Integer)
        DirectCast(target, Control).Width = newWidth
    End Sub

    Friend Sub SetControlHeight(target As Object,
                                newHeight As Integer)
        DirectCast(target, Control).Height = newHeight
    End Sub

    Friend Function GetControlFont(target As Object) As Object
        Return DirectCast(target, Control).Font
    End Function

    Friend Function GetFontName(fontObject As Object) As Object
        Return DirectCast(fontObject, Font).Name
    End Function

    Friend Function GetFontStyle(fontObject As Object) As FontStyle
        Return DirectCast(fontObject, Font).Style
    End Function

    Friend Function GetFontUnit(fontObject As Object) As GraphicsUnit
        Return DirectCast(fontObject, Font).Unit
    End Function

    Friend Sub SetControlFont(target As Object,
                              fontObject As Object)
        DirectCast(target, Control).Font = DirectCast(fontObject, Font)
    End Sub

    Friend Sub AttachMouseEnter(target As Object,
                                handler As Object)
        ' Each call adds another subscription, so attaching the same handler twice makes it run
        ' twice per MouseEnter; AttachMouseLeave behaves the same.
        AddHandler DirectCast(target, Control).MouseEnter, DirectCast(handler, EventHandler)
    End Sub

    Friend Sub AttachMouseLeave(target As Object,
                                handler As Object)
        AddHandler DirectCast(target, Control).MouseLeave, DirectCast(handler, EventHandler)
    End Sub

    Friend Function GetCollectionCount(target As Object) As Integer
        ' Items in a VB Collection are numbered from 1, so the last index equals this count.
        Return DirectCast(target, Collection).Count
    End Function

    Friend Function ToUpperText(text As Object) As Object
        Return UCase(DirectCast(text, String))
    End Function

    Friend Sub AddToCollection(target As Object,
                               item As Object,
                               key As Object,
                               before As Object,
                               after As Object)
        ' Keys are case-insensitive and must be unique, so adding "Row" after "row" throws
        ' ArgumentException; giving both before and after also throws, and Nothing for key stores
        ' the item without a key.
        DirectCast(target, Collection).Add(item, DirectCast(key, String), before, after)
    End Sub


    Friend Sub RemoveByKey(target As Object,
                           key As Object)
        ' A key that is not in the collection raises ArgumentException.
        DirectCast(target, Collection).Remove(DirectCast(key, String))
    End Sub

    Friend Sub RemoveByIndex(target As Object,
                             index As Integer)
        ' index is 1-based; 0 or a value above the count raises an exception rather than being
        ' ignored.
        DirectCast(target, Collection).Remove(index)
    End Sub

    Friend Sub RunPrimaryAction()
        ReservedHookTwo()
    End Sub

    Friend Sub RunSecondaryAction()
        ReservedHookThree()
    End Sub

    Friend Function GetToolStripItemText(item As Object) As Object
        Return DirectCast(item, ToolStripItem).Text
    End Function

    Friend Function ToDisplayValue(value As Object) As Object
        Return ConvertToDisplayValue(value)
    End Function

End Module
End Namespace
