' Shared helpers for a partial form class, each wrapping a single framework or library call behind
' Object-typed parameters so callers can work on diagram, dialog, grid, clipboard and event
' objects without typed references. Each method first narrows its arguments with DirectCast and
' then reads a property, sets a property, or makes one call. A wrong runtime type raises
' InvalidCastException at the cast. Nothing passes through the cast and fails only when the member
' is used. The methods share no state and need no order of calls, and several simply forward to
' FlexGridHelpers or Bootstrapper.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Windows.Forms.Layout
Imports Lassalle.Flow
Imports Microsoft.VisualBasic.CompilerServices

Namespace PMT
Partial Public Class Uniloc
	Inherits Form

	Friend Shared Function GetOrangeRedColor() As Color
		Return Color.OrangeRed
	End Function

	''' <summary>
	''' Each setter here follows the same pattern: the cast throws InvalidCastException if the
	''' target is not the named type, and Nothing becomes a NullReferenceException when the property
	''' is assigned.
	''' </summary>
	Friend Shared Sub SetLinkArrowOrigin(ByVal target As Object, ByVal value As Boolean)
		DirectCast(target, Link).IsArrowOrg = value
	End Sub

	Friend Shared Sub SetLinkArrowDestination(ByVal target As Object, ByVal value As Boolean)
		DirectCast(target, Link).IsArrowDst = value
	End Sub

	Friend Shared Sub SetItemDashStyle(ByVal target As Object, ByVal value As DashStyle)
		DirectCast(target, Item).DashStyle = value
	End Sub

	Friend Shared Sub SetFlowCanMultiLink(ByVal target As Object, ByVal value As Boolean)
		DirectCast(target, AddFlow).CanMultiLink = value
	End Sub

	Friend Shared Sub SetFlowCanDrawLink(ByVal target As Object, ByVal value As Boolean)
		DirectCast(target, AddFlow).CanDrawLink = value
	End Sub

	Friend Shared Sub SetFlowCanDrawNode(ByVal target As Object, ByVal value As Boolean)
		DirectCast(target, AddFlow).CanDrawNode = value
	End Sub

	Friend Shared Sub SetFlowCanSizeItems(ByVal target As Object, ByVal value As Boolean)
		DirectCast(target, AddFlow).CanSizeItems = value
	End Sub

	Friend Shared Sub SetContentItemEditable(ByVal target As Object, ByVal value As Boolean)
		DirectCast(target, ContentItem).IsEditable = value
	End Sub

	Friend Shared Function GetAliceBlueColor() As Color
		Return Color.AliceBlue
	End Function

	Friend Shared Sub SetFlowGridStyle(ByVal target As Object, ByVal value As GridStyle)
		DirectCast(target, AddFlow).GridStyle = value
	End Sub

	Friend Shared Sub SetFlowGridColor(ByVal target As Object, ByVal value As Color)
		DirectCast(target, AddFlow).GridColor = value
	End Sub

	Friend Shared Sub SetFlowCanMultiSelect(ByVal target As Object, ByVal value As Boolean)
		DirectCast(target, AddFlow).CanMultiSelect = value
	End Sub

	Friend Shared Sub SetFlowGridSnap(ByVal target As Object, ByVal value As Boolean)
		DirectCast(target, AddFlow).GridSnap = value
	End Sub

	Friend Shared Sub SetScrollableAutoScroll(ByVal target As Object, ByVal value As Boolean)
		DirectCast(target, ScrollableControl).AutoScroll = value
	End Sub

	''' <summary>
	''' Setting Parent adds the control to the new parent's Controls collection and takes it out of
	''' any earlier parent. Passing Nothing detaches the control.
	''' </summary>
	Friend Shared Sub SetControlParent(ByVal target As Object, ByVal parentControl As Object)
		DirectCast(target, Control).Parent = DirectCast(parentControl, Control)
	End Sub

	''' <summary>
	''' VB Str formats numbers with a leading space in place of a plus sign, so 42 becomes " 42" and
	''' -42 becomes "-42". Callers comparing or trimming text must allow for that space.
	''' </summary>
	Friend Shared Function ConvertToString(ByVal value As Object) As Object
		Return Str(value)
	End Function

	''' <summary>
	''' Passes all three arguments unchanged to FlexGridHelpers.ShowIndexError, and the index is not
	''' checked here.
	''' </summary>
	Friend Shared Sub SetIndexedValue(ByVal target As Object, ByVal index As Integer, ByVal value As Object)
		Global.Helpers.FlexGridHelpers.ShowIndexError(target, index, value)
	End Sub

	''' <summary>
	''' Forwards to FlexGridHelpers.ShowRowError with the same arguments, in the same order.
	''' </summary>
	Friend Shared Sub SetIndexedItemValue(ByVal target As Object, ByVal index As Integer, ByVal value As Object)
		Global.Helpers.FlexGridHelpers.ShowRowError(target, index, value)
	End Sub

	''' <summary>
	''' GetControlFromPosition returns Nothing when the given column and row hold no control, so
	''' callers must test the result before using it.
	''' </summary>
	Friend Shared Function GetTableControlAt(ByVal target As Object, ByVal column As Integer, ByVal row As Integer) As Object
		Return DirectCast(target, TableLayoutPanel).GetControlFromPosition(column, row)
	End Function

	Friend Shared Function GetControlText(ByVal target As Object) As Object
		Return DirectCast(target, Control).Text
	End Function

	Friend Shared Sub SetErrorProviderError(ByVal target As Object, ByVal control As Object, ByVal message As Object)
		DirectCast(target, ErrorProvider).SetError(DirectCast(control, Control), DirectCast(message, String))
	End Sub

	''' <summary>
	''' Char.IsDigit accepts any Unicode decimal digit, not only the characters 0 to 9.
	''' </summary>
	Friend Shared Function IsDigitChar(ByVal value As Char) As Boolean
		Return Char.IsDigit(value)
	End Function

	''' <summary>
	''' Backspace and other keys below code 32 count as control characters, so a key filter that
	''' tests only digits would reject editing keys that this check accepts.
	''' </summary>
	Friend Shared Function IsControlChar(ByVal value As Char) As Boolean
		Return Char.IsControl(value)
	End Function

	Friend Shared Function CharToText(ByVal value As Char) As Object
		Return CStr(value)
	End Function

	''' <summary>
	''' Resolves memberName on the instance at run time through VB late binding. Each Object
	''' parameter must hold an array of the exact type cast to, or be Nothing. copyBack marks which
	''' arguments are written back after ByRef calls. An unknown member raises
	''' MissingMemberException.
	''' </summary>
	Friend Shared Function LateGetMember(ByVal instance As Object, ByVal type As Type, ByVal memberName As Object, ByVal arguments As Object, ByVal argumentNames As Object, ByVal typeArguments As Object, ByVal copyBack As Object) As Object
		Return NewLateBinding.LateGet(instance, type, DirectCast(memberName, String), DirectCast(arguments, Object()), DirectCast(argumentNames, String()), DirectCast(typeArguments, Type()), DirectCast(copyBack, Boolean()))
	End Function

	''' <summary>
	''' Returns the same reference it was given and does no work of its own.
	''' </summary>
	Friend Shared Function GetObjectValueCopy(ByVal value As Object) As Object
		Return value
	End Function

	''' <summary>
	''' Uses VB conversion rules rather than Convert, so the string "12" converted to Integer yields
	''' 12, and text that cannot be parsed throws.
	''' </summary>
	Friend Shared Function ChangeObjectType(ByVal value As Object, ByVal targetType As Type) As Object
		Return Conversions.ChangeType(value, targetType)
	End Function

	''' <summary>
	''' When textCompare is True, strings compare without regard to case, so "abc" equals "ABC". The
	''' result comes back boxed as Object.
	''' </summary>
	Friend Shared Function CompareObjectsEqual(ByVal left As Object, ByVal right As Object, ByVal textCompare As Boolean) As Object
		Return Operators.CompareObjectEqual(left, right, textCompare)
	End Function

	''' <summary>
	''' Late-bound And works logically on Booleans and bitwise on integers, so 6 And 3 gives 2.
	''' </summary>
	Friend Shared Function AndObjects(ByVal left As Object, ByVal right As Object) As Object
		Return left And right
	End Function

	''' <summary>
	''' Late-bound Or follows the same rules, so 6 Or 3 gives 7.
	''' </summary>
	Friend Shared Function OrObjects(ByVal left As Object, ByVal right As Object) As Object
		Return left Or right
	End Function

	''' <summary>
	''' On an integer this is a bitwise complement, so Not 0 gives -1. On a Boolean it negates the
	''' value.
	''' </summary>
	Friend Shared Function NotObject(ByVal value As Object) As Object
		Return Not value
	End Function

	''' <summary>
	''' CBool maps 0 to False and any other number to True, and accepts "True" or "False" text.
	''' Other strings throw InvalidCastException.
	''' </summary>
	Friend Shared Function ToBooleanValue(ByVal value As Object) As Boolean
		Return CBool(value)
	End Function

	''' <summary>
	''' Close raises FormClosing first, and a handler there can cancel it, so the form may still be
	''' open afterwards.
	''' </summary>
	Friend Shared Sub CloseForm(ByVal target As Object)
		DirectCast(target, Form).Close()
	End Sub

	Friend Shared Function GetContextMenuSource(ByVal target As Object) As Object
		Return DirectCast(target, ContextMenuStrip).SourceControl
	End Function

	Friend Shared Sub PrintGrid(ByVal first As Object, ByVal second As Object)
		Global.Helpers.FlexGridHelpers.PrintGridReport(first, second)
	End Sub

	''' <summary>
	''' Forwards both arguments unchanged to FlexGridHelpers.ExportGridToFile.
	''' </summary>
	Friend Shared Sub SaveGridToFile(ByVal first As Object, ByVal second As Object)
		Global.Helpers.FlexGridHelpers.ExportGridToFile(first, second)
	End Sub

	''' <summary>
	''' Passes the two integers straight to FlexGridHelpers.ExportMatrixReport.
	''' </summary>
	Friend Shared Sub CopyGridAsTex(ByVal target As Object, ByVal first As Integer, ByVal second As Integer)
		Global.Helpers.FlexGridHelpers.ExportMatrixReport(target, first, second)
	End Sub

	''' <summary>
	''' Calls FlexGridHelpers.SortMatrix with the target and both integers, in the same order.
	''' </summary>
	Friend Shared Sub CopyGrid(ByVal target As Object, ByVal first As Integer, ByVal second As Integer)
		Global.Helpers.FlexGridHelpers.SortMatrix(target, first, second)
	End Sub

	Friend Shared Sub SetItemSelectable(ByVal target As Object, ByVal value As Boolean)
		DirectCast(target, Item).IsSelectable = value
	End Sub

	Friend Shared Function ExportFlowMetafile(ByVal target As Object, ByVal first As Boolean, ByVal second As Boolean, ByVal third As Boolean) As Object
		Return DirectCast(target, AddFlow).ExportMetafile(first, second, third)
	End Function

	''' <summary>
	''' Reading Handle creates the window handle if it does not exist yet, so calling this on a
	''' control before it is shown forces that creation.
	''' </summary>
	Friend Shared Function GetControlHandle(ByVal target As Object) As IntPtr
		Return DirectCast(target, Control).Handle
	End Function

	''' <summary>
	''' Takes the window handle from GetControlHandle together with a metafile, such as the object
	''' ExportFlowMetafile returns, and hands both to FlexGridHelpers, passing back its success
	''' flag.
	''' </summary>
	Friend Shared Function PutMetafileOnClipboard(ByVal hWnd As IntPtr, ByVal metafile As Object) As Boolean
		Return Helpers.FlexGridHelpers.PutMetafileOnClipboard(hWnd, metafile)
	End Function

	Friend Shared Sub SetPrnFlowFitToPage(ByVal target As Object, ByVal value As Boolean)
		DirectCast(target, Lassalle.PrnFlow.PrnFlow).FitToPage = value
	End Sub

	''' <summary>
	''' Uses the framework's widening conversion from Size to SizeF, so 100 by 50 becomes 100.0 by
	''' 50.0 with no loss.
	''' </summary>
	Friend Shared Function SizeToSizeF(ByVal value As Size) As SizeF
		Return value
	End Function

	Friend Shared Sub ShowPageSetup(ByVal target As Object)
		DirectCast(target, Lassalle.PrnFlow.PrnFlow).PageSetup()
	End Sub

	Friend Shared Sub PrintFlow(ByVal target As Object, ByVal flow As Object)
		DirectCast(target, Lassalle.PrnFlow.PrnFlow).Print(DirectCast(flow, AddFlow))
	End Sub

	Friend Shared Sub InvalidateControl(ByVal target As Object)
		DirectCast(target, Control).Invalidate()
	End Sub

	''' <summary>
	''' These getters return the shared ImageFormat instances boxed as Object, ready for SaveImage
	''' to cast back.
	''' </summary>
	Friend Shared Function GetBmpImageFormat() As Object
		Return ImageFormat.Bmp
	End Function

	Friend Shared Function GetWmfImageFormat() As Object
		Return ImageFormat.Wmf
	End Function

	Friend Shared Function GetPngImageFormat() As Object
		Return ImageFormat.Png
	End Function

	Friend Shared Function GetGifImageFormat() As Object
		Return ImageFormat.Gif
	End Function

	Friend Shared Function GetJpegImageFormat() As Object
		Return ImageFormat.Jpeg
	End Function

	Friend Shared Sub SetFileDialogFilter(ByVal target As Object, ByVal value As Object)
		DirectCast(target, FileDialog).Filter = DirectCast(value, String)
	End Sub

	Friend Shared Sub SetFileDialogDefaultExt(ByVal target As Object, ByVal value As Object)
		DirectCast(target, FileDialog).DefaultExt = DirectCast(value, String)
	End Sub

	Friend Shared Sub SetFileDialogFileName(ByVal target As Object, ByVal value As Object)
		DirectCast(target, FileDialog).FileName = DirectCast(value, String)
	End Sub

	Friend Shared Sub SetSaveDialogOverwritePrompt(ByVal target As Object, ByVal value As Boolean)
		DirectCast(target, SaveFileDialog).OverwritePrompt = value
	End Sub

	Friend Shared Sub SetFileDialogCheckPathExists(ByVal target As Object, ByVal value As Boolean)
		DirectCast(target, FileDialog).CheckPathExists = value
	End Sub

	Friend Shared Sub SetFileDialogRestoreDirectory(ByVal target As Object, ByVal value As Boolean)
		DirectCast(target, FileDialog).RestoreDirectory = value
	End Sub

	Friend Shared Sub SetFileDialogValidateNames(ByVal target As Object, ByVal value As Boolean)
		DirectCast(target, FileDialog).ValidateNames = value
	End Sub

	''' <summary>
	''' The owner is cast to IWin32Window, and Nothing is allowed. The DialogResult tells callers
	''' whether to go on and read FileName or FilterIndex.
	''' </summary>
	Friend Shared Function ShowCommonDialog(ByVal target As Object, ByVal owner As Object) As DialogResult
		Return DirectCast(target, CommonDialog).ShowDialog(DirectCast(owner, IWin32Window))
	End Function

	Friend Shared Function GetControlVisible(ByVal target As Object) As Boolean
		Return DirectCast(target, Control).Visible
	End Function

	''' <summary>
	''' FilterIndex is one-based, so the first entry in the Filter string is 1, not 0.
	''' </summary>
	Friend Shared Function GetFileDialogFilterIndex(ByVal target As Object) As Integer
		Return DirectCast(target, FileDialog).FilterIndex
	End Function

	Friend Shared Function GetFileDialogFileName(ByVal target As Object) As Object
		Return DirectCast(target, FileDialog).FileName
	End Function

	''' <summary>
	''' Both the file name and the format must be supplied. The format decides the encoding,
	''' whatever extension the name has.
	''' </summary>
	Friend Shared Sub SaveImage(ByVal target As Object, ByVal fileName As Object, ByVal format As Object)
		DirectCast(target, Image).Save(DirectCast(fileName, String), DirectCast(format, ImageFormat))
	End Sub

	''' <summary>
	''' Delegates directly to Bootstrap.Bootstrapper.WarmUp and takes no arguments.
	''' </summary>
	Friend Shared Sub WarmUpStringPool()
		Global.Bootstrap.Bootstrapper.WarmUp()
	End Sub

	''' <summary>
	''' AddHandler does not check for duplicates, so calling any of these attach helpers twice with
	''' the same handler makes it run twice per event.
	''' </summary>
	Friend Shared Sub AddHelpRequested(ByVal target As Object, ByVal handler As Object)
		AddHandler DirectCast(target, Control).HelpRequested, DirectCast(handler, HelpEventHandler)
	End Sub

	Friend Shared Sub AddKeyPress(ByVal target As Object, ByVal handler As Object)
		AddHandler DirectCast(target, Control).KeyPress, DirectCast(handler, KeyPressEventHandler)
	End Sub

	Friend Shared Sub AddFormLoad(ByVal target As Object, ByVal handler As Object)
		AddHandler DirectCast(target, Form).Load, DirectCast(handler, EventHandler)
	End Sub

	Friend Shared Sub AddResize(ByVal target As Object, ByVal handler As Object)
		AddHandler DirectCast(target, Control).Resize, DirectCast(handler, EventHandler)
	End Sub

	Friend Shared Function GetToolStripItemFont(ByVal target As Object) As Object
		Return DirectCast(target, ToolStripItem).Font
	End Function

	Friend Shared Sub SetToolStripItemFont(ByVal target As Object, ByVal value As Object)
		DirectCast(target, ToolStripItem).Font = DirectCast(value, Font)
	End Sub

	''' <summary>
	''' A ToolStripItemCollection is an ArrangedElementCollection, so passing the Count from here as
	''' the index to InsertToolStripItem appends at the end.
	''' </summary>
	Friend Shared Function GetArrangedElementCount(ByVal target As Object) As Integer
		Return DirectCast(target, ArrangedElementCollection).Count
	End Function

	''' <summary>
	''' The index must lie from 0 to Count inclusive, or Insert throws ArgumentOutOfRangeException.
	''' </summary>
	Friend Shared Sub InsertToolStripItem(ByVal target As Object, ByVal index As Integer, ByVal item As Object)
		DirectCast(target, ToolStripItemCollection).Insert(index, DirectCast(item, ToolStripItem))
	End Sub

	Friend Shared Sub SetToolStripItemVisible(ByVal target As Object, ByVal value As Boolean)
		DirectCast(target, ToolStripItem).Visible = value
	End Sub

	''' <summary>
	''' Select moves focus only if the control is visible and enabled. Otherwise the call does
	''' nothing.
	''' </summary>
	Friend Shared Sub SelectControl(ByVal target As Object)
		DirectCast(target, Control).Select()
	End Sub
End Class
End Namespace
