' Gives the rest of the form loosely typed access to WinForms, file-dialog, clipboard,
' enum-parsing and ComponentOne chart and printing calls. Every member is a Shared pass-through:
' it takes its arguments as Object, narrows them with DirectCast to the concrete type and forwards
' the call unchanged. A value of the wrong type therefore fails with InvalidCastException at the
' cast, and Nothing fails as soon as a member is called on it. No state is kept between calls, so
' they may be used in any order.
Namespace PMT
    Partial Public Class EFDiskr
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Passes the grid and its index range straight to FlexGridHelpers.ExportMatrixReport, with
        ''' no checking of the range here.
        ''' </summary>
        Friend Shared Sub CopyGridAsTex(ByVal target As Object, ByVal startIndex As Integer, ByVal endIndex As Integer)
            Global.Helpers.FlexGridHelpers.ExportMatrixReport(target, startIndex, endIndex)
        End Sub

        ''' <summary>
        ''' Passes the grid and its index range unchanged to FlexGridHelpers.SortMatrix.
        ''' </summary>
        Friend Shared Sub CopyGrid(ByVal target As Object, ByVal startIndex As Integer, ByVal endIndex As Integer)
            Global.Helpers.FlexGridHelpers.SortMatrix(target, startIndex, endIndex)
        End Sub

        Friend Shared Sub SetDialogFilter(ByVal dialog As Object, ByVal filter As Object)
            DirectCast(dialog, FileDialog).Filter = DirectCast(filter, String)
        End Sub

        Friend Shared Sub SetDefaultExtension(ByVal dialog As Object, ByVal extension As Object)
            DirectCast(dialog, FileDialog).DefaultExt = DirectCast(extension, String)
        End Sub

        Friend Shared Sub SetFileName(ByVal dialog As Object, ByVal fileName As Object)
            DirectCast(dialog, FileDialog).FileName = DirectCast(fileName, String)
        End Sub

        ''' <summary>
        ''' This is the only setter that requires a SaveFileDialog, so passing an OpenFileDialog
        ''' throws here even though the other setters accept it.
        ''' </summary>
        Friend Shared Sub SetOverwritePrompt(ByVal dialog As Object, ByVal value As Boolean)
            DirectCast(dialog, SaveFileDialog).OverwritePrompt = value
        End Sub

        Friend Shared Sub SetCheckPathExists(ByVal dialog As Object, ByVal value As Boolean)
            DirectCast(dialog, FileDialog).CheckPathExists = value
        End Sub

        Friend Shared Sub SetRestoreDirectory(ByVal dialog As Object, ByVal value As Boolean)
            DirectCast(dialog, FileDialog).RestoreDirectory = value
        End Sub

        Friend Shared Sub SetValidateNames(ByVal dialog As Object, ByVal value As Boolean)
            DirectCast(dialog, FileDialog).ValidateNames = value
        End Sub

        Friend Shared Function ShowDialogWithOwner(ByVal dialog As Object, ByVal owner As Object) As DialogResult
            Return DirectCast(dialog, CommonDialog).ShowDialog(DirectCast(owner, IWin32Window))
        End Function

        Friend Shared Function IsControlVisible(ByVal control As Object) As Boolean
            Return DirectCast(control, Control).Visible
        End Function

        ''' <summary>
        ''' SaveFileDialog.OpenFile creates or truncates the chosen file and returns a writable
        ''' Stream, which the caller must dispose.
        ''' </summary>
        Friend Shared Function OpenSaveFile(ByVal dialog As Object) As Object
            Return DirectCast(dialog, SaveFileDialog).OpenFile()
        End Function

        Friend Shared Function GetFileName(ByVal dialog As Object) As Object
            Return DirectCast(dialog, FileDialog).FileName
        End Function

        ''' <summary>
        ''' With an empty or Nothing separator array, String.Split splits on white space. Adjacent
        ''' separators yield empty entries, so "a,,b" split on {","} gives {"a", "", "b"}.
        ''' </summary>
        Friend Shared Function SplitText(ByVal text As Object, ByVal separators As Object) As Object
            Return DirectCast(text, String).Split(DirectCast(separators, Char()))
        End Function

        ''' <summary>
        ''' Enum.Parse also accepts numeric strings and comma-separated names. "3" parses even if no
        ''' member has that value, while an unknown name throws ArgumentException.
        ''' </summary>
        Friend Shared Function ParseEnumValue(ByVal enumType As Type, ByVal value As Object, ByVal ignoreCase As Boolean) As Object
            Return [Enum].Parse(enumType, DirectCast(value, String), ignoreCase)
        End Function

        Friend Shared Sub SaveChartImage(ByVal chart As Object, ByVal stream As Object, ByVal format As C1.Win.Chart.ImageFormat, ByVal width As Integer, ByVal height As Integer)
            DirectCast(chart, C1.Win.Chart.FlexChartBase).SaveImage(DirectCast(stream, System.IO.Stream), format, width, height)
        End Sub

        ''' <summary>
        ''' Sets the VB Err object from ex, so Err.Number and Err.Description report it until
        ''' ClearProjectErrorState resets them.
        ''' </summary>
        Friend Shared Sub ReportProjectError(ByVal ex As Object)
            Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(DirectCast(ex, Exception))
        End Sub

        Friend Shared Sub ClearProjectErrorState()
            Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError()
        End Sub

        ''' <summary>
        ''' GDI+ reads from the stream lazily, so the stream must stay open for as long as the
        ''' returned Image is in use.
        ''' </summary>
        Friend Shared Function LoadImageFromStream(ByVal stream As Object) As Object
            Return Image.FromStream(DirectCast(stream, System.IO.Stream))
        End Function

        ''' <summary>
        ''' The Clipboard requires the calling thread to be STA.
        ''' </summary>
        Friend Shared Sub CopyImageToClipboard(ByVal img As Object)
            Clipboard.SetImage(DirectCast(img, Image))
        End Sub

        Friend Shared Sub ShowPageSetup(ByVal printer As Object)
            DirectCast(printer, C1.Chart.Printing.ChartPrinter).PageSetup()
        End Sub

        Friend Shared Sub ShowPrintSetup(ByVal printer As Object)
            DirectCast(printer, C1.Chart.Printing.ChartPrinter).PrintSetup()
        End Sub

        Friend Shared Sub PrintChart(ByVal printer As Object, ByVal scale As C1.Chart.Printing.ChartPrinter.PrintScale)
            DirectCast(printer, C1.Chart.Printing.ChartPrinter).PrintCtrl(scale)
        End Sub

        Friend Shared Sub WarmUpStringPool()
            Global.Bootstrap.Bootstrapper.WarmUp()
        End Sub

        ''' <summary>
        ''' The handler must already be a HelpEventHandler; another delegate type with the same
        ''' signature fails the cast. Adding the same handler twice makes it run twice.
        ''' </summary>
        Friend Shared Sub AddHelpRequestedHandler(ByVal control As Object, ByVal handler As Object)
            AddHandler DirectCast(control, Control).HelpRequested, DirectCast(handler, HelpEventHandler)
        End Sub

        Friend Shared Sub AddKeyPressHandler(ByVal control As Object, ByVal handler As Object)
            AddHandler DirectCast(control, Control).KeyPress, DirectCast(handler, KeyPressEventHandler)
        End Sub

        Friend Shared Sub AddLoadHandler(ByVal form As Object, ByVal handler As Object)
            AddHandler DirectCast(form, Form).Load, DirectCast(handler, EventHandler)
        End Sub

        Friend Shared Sub AddResizeHandler(ByVal control As Object, ByVal handler As Object)
            AddHandler DirectCast(control, Control).Resize, DirectCast(handler, EventHandler)
        End Sub

        Friend Shared Function GetToolStripItemFont(ByVal item As Object) As Object
            Return DirectCast(item, ToolStripItem).Font
        End Function

        Friend Shared Sub SetToolStripItemFont(ByVal item As Object, ByVal itemFont As Object)
            DirectCast(item, ToolStripItem).Font = DirectCast(itemFont, Font)
        End Sub

        Friend Shared Function GetArrangedElementCount(ByVal elements As Object) As Integer
            Return DirectCast(elements, System.Windows.Forms.Layout.ArrangedElementCollection).Count
        End Function

        ''' <summary>
        ''' The index must lie between 0 and the collection's Count inclusive, where Count can be
        ''' read through GetArrangedElementCount.
        ''' </summary>
        Friend Shared Sub InsertToolStripItem(ByVal items As Object, ByVal index As Integer, ByVal item As Object)
            DirectCast(items, ToolStripItemCollection).Insert(index, DirectCast(item, ToolStripItem))
        End Sub

        Friend Shared Function GetTabPages(ByVal tabs As Object) As Object
            Return DirectCast(tabs, TabControl).TabPages
        End Function

        ''' <summary>
        ''' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
        ''' </summary>
        Friend Shared Function GetTabPageAt(ByVal pages As Object, ByVal index As Integer) As Object
            Return DirectCast(pages, TabControl.TabPageCollection)(index)
        End Function
    End Class
End Namespace
