' Shared helpers for the inventory form. Each one takes its operands as Object, DirectCasts them
' to a Gantt, chart-style, resource, operation, flow-diagram, printing, dialog, browser or grid
' type, then reads one property, writes one property or calls one method. No helper keeps state of
' its own. What links them is the objects callers pass from one to another, such as a pen read
' with GetGridPen and then changed with SetPenWidth and SetPenColor. A target of the wrong runtime
' type throws InvalidCastException, and a Nothing target passes the cast but throws
' NullReferenceException when its member is used.
Imports System.Drawing.Imaging
Imports System.Math
Imports System.Collections.Generic

Namespace PMT
Partial Public Class RCPSPinventory
    Inherits Form

    ''' <summary>
    ''' ChartAreaBrush accepts any Brush, unlike the odd and even period setters below, which cast
    ''' to SolidBrush.
    ''' </summary>
    Friend Shared Sub SetChartAreaBrush(target As Object, value As Object)
        DirectCast(target, GanttProperties.ChartProperties).ChartAreaBrush = DirectCast(value, Brush)
    End Sub

    Friend Shared Sub SetCaptionY(target As Object, value As Object)
        DirectCast(target, GanttProperties.ChartProperties).CaptionY = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetArrowWidth(target As Object, value As Single)
        DirectCast(target, GanttProperties.ChartProperties).ArrowWidth = value
    End Sub

    Friend Shared Sub SetTickLengthX(target As Object, value As Single)
        DirectCast(target, GanttProperties.ChartProperties).TickLengthX = value
    End Sub

    ''' <summary>
    ''' The value must be a SolidBrush at runtime, so a hatch or gradient brush throws
    ''' InvalidCastException. The Brushes.Yellow, Brushes.Red and Brushes.Gray returned by the
    ''' getters here are SolidBrush instances and pass the cast.
    ''' </summary>
    Friend Shared Sub SetOddPeriodBrush(target As Object, value As Object)
        DirectCast(target, GanttProperties.ChartProperties).OddPeriodBrush = DirectCast(value, SolidBrush)
    End Sub

    Friend Shared Sub SetEvenPeriodBrush(target As Object, value As Object)
        DirectCast(target, GanttProperties.ChartProperties).EvenPeriodBrush = DirectCast(value, SolidBrush)
    End Sub

    Friend Shared Function GetGanttResource(target As Object) As Object
        Return DirectCast(target, GanttProperties).Resource
    End Function

    ''' <summary>
    ''' Returns the framework's cached pen, the same instance on every call. System pens are
    ''' immutable, so passing one to SetPenWidth or SetPenColor throws ArgumentException.
    ''' </summary>
    Friend Shared Function GetYellowGreenPen() As Object
        Return Pens.YellowGreen
    End Function

    Friend Shared Sub SetCapacityPen(target As Object, value As Object)
        DirectCast(target, GanttProperties.ResourceProperties).CapacityPen = DirectCast(value, Pen)
    End Sub

    ''' <summary>
    ''' Brushes.YellowGreen is a shared system brush. It must not be disposed or recoloured; only
    ''' the reference is handed to the style setters.
    ''' </summary>
    Friend Shared Function GetYellowGreenBrush() As Object
        Return Brushes.YellowGreen
    End Function

    Friend Shared Sub SetCapacityBrush(target As Object, value As Object)
        DirectCast(target, GanttProperties.ResourceProperties).CapacityBrush = DirectCast(value, Brush)
    End Sub

    Friend Shared Function GetRedPen() As Object
        Return Pens.Red
    End Function

    Friend Shared Sub SetLoadPen(target As Object, value As Object)
        DirectCast(target, GanttProperties.ResourceProperties).LoadPen = DirectCast(value, Pen)
    End Sub

    Friend Shared Sub SetLoadFormat(target As Object, value As Object)
        DirectCast(target, GanttProperties.ResourceProperties).LoadFormat = DirectCast(value, String)
    End Sub

    Friend Shared Function GetYellowBrush() As Object
        Return Brushes.Yellow
    End Function

    Friend Shared Sub SetLoadBrush(target As Object, value As Object)
        DirectCast(target, GanttProperties.ResourceProperties).LoadBrush = DirectCast(value, Brush)
    End Sub

    Friend Shared Sub SetInvalidLoadPen(target As Object, value As Object)
        DirectCast(target, GanttProperties.ResourceProperties).InvalidLoadPen = DirectCast(value, Pen)
    End Sub

    Friend Shared Function GetRedBrush() As Object
        Return Brushes.Red
    End Function

    Friend Shared Sub SetInvalidLoadBrush(target As Object, value As Object)
        DirectCast(target, GanttProperties.ResourceProperties).InvalidLoadBrush = DirectCast(value, Brush)
    End Sub

    ''' <summary>
    ''' The value is already typed as POMGantt.DragTypes, so only the target is cast.
    ''' </summary>
    Friend Shared Sub SetAllowDragging(target As Object, value As POMGantt.DragTypes)
        DirectCast(target, GanttProperties.OperationProperties).AllowDragging = value
    End Sub

    Friend Shared Sub SetCaptionFontX(target As Object, value As Object)
        DirectCast(target, GanttProperties.ChartProperties).CaptionFontX = DirectCast(value, Font)
    End Sub

    Friend Shared Sub SetCaptionFontY(target As Object, value As Object)
        DirectCast(target, GanttProperties.ChartProperties).CaptionFontY = DirectCast(value, Font)
    End Sub

    ''' <summary>
    ''' Unlike its neighbours, this casts the target to TickStep rather than ChartProperties, so it
    ''' needs a tick-step object.
    ''' </summary>
    Friend Shared Sub SetLabelFont(target As Object, value As Object)
        DirectCast(target, GanttProperties.TickStep).LabelFont = DirectCast(value, Font)
    End Sub

    Friend Shared Sub SetLabelFontY(target As Object, value As Object)
        DirectCast(target, GanttProperties.ChartProperties).LabelFontY = DirectCast(value, Font)
    End Sub

    Friend Shared Sub SetCaptionFont(target As Object, value As Object)
        DirectCast(target, GanttProperties.OperationProperties).CaptionFont = DirectCast(value, Font)
    End Sub

    ''' <summary>
    ''' Hands back whatever FillColors holds, typed as Object, without casting it.
    ''' </summary>
    Friend Shared Function GetFillColors(target As Object) As Object
        Return DirectCast(target, GanttProperties.OperationProperties).FillColors
    End Function

    ''' <summary>
    ''' A pen read here can then be changed with SetPenWidth and SetPenColor, provided it is not one
    ''' of the immutable system pens.
    ''' </summary>
    Friend Shared Function GetGridPen(target As Object) As Object
        Return DirectCast(target, GanttProperties.TickStep).GridPen
    End Function

    ''' <summary>
    ''' Setting Width on a system pen such as Pens.Red throws ArgumentException; only pens created
    ''' with New Pen can be changed.
    ''' </summary>
    Friend Shared Sub SetPenWidth(target As Object, value As Single)
        DirectCast(target, Pen).Width = value
    End Sub

    Friend Shared Sub SetPenColor(target As Object, value As Color)
        DirectCast(target, Pen).Color = value
    End Sub

    Friend Shared Sub SetTickTime(target As Object, value As Single)
        DirectCast(target, GanttProperties.TickStep).Time = value
    End Sub

    ''' <summary>
    ''' Forwards both strings in order, after casting each to String.
    ''' </summary>
    Friend Shared Function CreateResource3(gantt As Object, text1 As Object, text2 As Object) As Object
        Return DirectCast(gantt, POMGantt).CreateResource(DirectCast(text1, String), DirectCast(text2, String))
    End Function

    ''' <summary>
    ''' The value must be a GanttProperties.ResourceProperties. GetResourceStyle below returns the
    ''' same property typed as Object.
    ''' </summary>
    Friend Shared Sub SetResourceStyle(target As Object, value As Object)
        DirectCast(target, Resource).Style = DirectCast(value, GanttProperties.ResourceProperties)
    End Sub

    Friend Shared Function GetResourceStyle(target As Object) As Object
        Return DirectCast(target, Resource).Style
    End Function

    Friend Shared Function CreateType2(gantt As Object) As Object
        Return DirectCast(gantt, POMGantt).CreateType()
    End Function

    Friend Shared Function GetAquaColor() As Color
        Return Color.Aqua
    End Function

    Friend Shared Function GetLightGrayColor() As Color
        Return Color.LightGray
    End Function

    Friend Shared Sub SetOperationHeight(target As Object, value As Single)
        DirectCast(target, GanttProperties.OperationProperties).Height = value
    End Sub

    ''' <summary>
    ''' Culture-sensitive comparison using the current culture; a Nothing suffix throws
    ''' ArgumentNullException.
    ''' </summary>
    Friend Shared Function StringEndsWith(text As Object, suffix As Object) As Boolean
        Return DirectCast(text, String).EndsWith(DirectCast(suffix, String))
    End Function

    ''' <summary>
    ''' Returns the Id as Integer, the same type as CreateOperation3's typeId parameter.
    ''' </summary>
    Friend Shared Function GetOperationTypeId(target As Object) As Integer
        Return DirectCast(target, GanttProperties.OperationType).Id
    End Function

    ''' <summary>
    ''' Arguments are forwarded positionally: four strings, then start and end as Double, then the
    ''' type id.
    ''' </summary>
    Friend Shared Function CreateOperation3(gantt As Object, text1 As Object, text2 As Object, text3 As Object, text4 As Object, operationStartDate As Double, operationEndDate As Double, typeId As Integer) As Object
        Return DirectCast(gantt, POMGantt).CreateOperation(DirectCast(text1, String), DirectCast(text2, String), DirectCast(text3, String), DirectCast(text4, String), operationStartDate, operationEndDate, typeId)
    End Function

    Friend Shared Sub SetOperationStyle(target As Object, value As Object)
        DirectCast(target, Operation).Style = DirectCast(value, GanttProperties.OperationProperties)
    End Sub

    Friend Shared Function GetOperationStyle(target As Object) As Object
        Return DirectCast(target, Operation).Style
    End Function

    ''' <summary>
    ''' Forwards the index and both Object arguments to FlexGridHelpers.SortKeyedArrays uncast.
    ''' </summary>
    Friend Shared Sub SortKeyedPairs(index As Integer, first As Object, second As Object)
        Global.Helpers.FlexGridHelpers.SortKeyedArrays(index, first, second)
    End Sub

    Friend Shared Sub SetTickCapacity(target As Object, value As Single)
        DirectCast(target, GanttProperties.TickStep).Capacity = value
    End Sub

    Friend Shared Sub SetResourceViewType(target As Object, value As Resource.ViewTypes)
        DirectCast(target, Resource).ViewType = value
    End Sub

    Friend Shared Sub SetResourceCustomLoadData(target As Object, value As Boolean)
        DirectCast(target, Resource).CustomLoadData = value
    End Sub

    ''' <summary>
    ''' The value must be a rectangular Double(,). A jagged Double()() or a Single(,) throws
    ''' InvalidCastException.
    ''' </summary>
    Friend Shared Sub SetResourceLoadData(target As Object, value As Object)
        DirectCast(target, Resource).LoadData = DirectCast(value, Double(,))
    End Sub

    Friend Shared Sub SetResourceCapacityData(target As Object, value As Object)
        DirectCast(target, Resource).CapacityData = DirectCast(value, Double(,))
    End Sub

    Friend Shared Function GetGrayBrush() As Object
        Return Brushes.Gray
    End Function

    Friend Shared Function GetWhitePen() As Object
        Return Pens.White
    End Function

    Friend Shared Function GetGrayPen() As Object
        Return Pens.Gray
    End Function

    Friend Shared Function GetYellowPen() As Object
        Return Pens.Yellow
    End Function

    ''' <summary>
    ''' The scroll-bar mode arrives as the GanttProperties.ScrollBarMode enum and is assigned
    ''' without conversion.
    ''' </summary>
    Friend Shared Sub SetHScrollBarMode(target As Object, value As GanttProperties.ScrollBarMode)
        DirectCast(target, GanttProperties.ChartProperties).HScrollBarMode = value
    End Sub

    Friend Shared Function GetOrangeColor() As Color
        Return Color.Orange
    End Function

    Friend Shared Function GetDarkSeaGreenColor() As Color
        Return Color.DarkSeaGreen
    End Function

    ''' <summary>
    ''' SourceControl is the control that caused the menu to open, or Nothing if no control did.
    ''' GetControlName can then read that control's Name.
    ''' </summary>
    Friend Shared Function GetContextMenuSourceControl(target As Object) As Object
        Return DirectCast(target, ContextMenuStrip).SourceControl
    End Function

    Friend Shared Sub PrintGrid(first As Object, second As Object)
        Global.Helpers.FlexGridHelpers.PrintGridReport(first, second)
    End Sub

    Friend Shared Sub ExportGrid(first As Object, second As Object)
        Global.Helpers.FlexGridHelpers.ExportGridToFile(first, second)
    End Sub

    Friend Shared Function GetControlName(target As Object) As Object
        Return DirectCast(target, Control).Name
    End Function

    ''' <summary>
    ''' Forwards the target and both integers to FlexGridHelpers.ExportMatrixReport.
    ''' </summary>
    Friend Shared Sub CopyGridReport(target As Object, first As Integer, second As Integer)
        Global.Helpers.FlexGridHelpers.ExportMatrixReport(target, first, second)
    End Sub

    ''' <summary>
    ''' Forwards the target and both integers to FlexGridHelpers.SortMatrix.
    ''' </summary>
    Friend Shared Sub CopyGridSelection(target As Object, first As Integer, second As Integer)
        Global.Helpers.FlexGridHelpers.SortMatrix(target, first, second)
    End Sub

    Friend Shared Sub SetItemIsSelected(target As Object, value As Boolean)
        DirectCast(target, Lassalle.Flow.Item).IsSelected = value
    End Sub

    ''' <summary>
    ''' The three flags are passed positionally to AddFlow.ExportMetafile, and its result is
    ''' returned uncast.
    ''' </summary>
    Friend Shared Function ExportAddFlowMetafile(target As Object, first As Boolean, second As Boolean, third As Boolean) As Object
        Return DirectCast(target, Lassalle.Flow.AddFlow).ExportMetafile(first, second, third)
    End Function

    ''' <summary>
    ''' Reading Handle creates the window handle if the control has none yet, so this belongs on the
    ''' UI thread.
    ''' </summary>
    Friend Shared Function GetControlHandle(target As Object) As IntPtr
        Return DirectCast(target, Control).Handle
    End Function

    ''' <summary>
    ''' Forwards the window handle and the metafile object, and returns the helper's Boolean result
    ''' unchanged.
    ''' </summary>
    Friend Shared Function PutMetafileOnClipboard(hWnd As IntPtr, metafile As Object) As Boolean
        Return Helpers.FlexGridHelpers.PutMetafileOnClipboard(hWnd, metafile)
    End Function

    ''' <summary>
    ''' The ImageFormat getters return shared static instances suitable as the format argument of
    ''' SaveImageAs or SaveChartImage.
    ''' </summary>
    Friend Shared Function GetBmpImageFormat() As Object
        Return ImageFormat.Bmp
    End Function

    Friend Shared Function GetEmfImageFormat() As Object
        Return ImageFormat.Emf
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

    Friend Shared Sub SetPrnFlowFitToPage(target As Object, value As Boolean)
        DirectCast(target, Lassalle.PrnFlow.PrnFlow).FitToPage = value
    End Sub

    ''' <summary>
    ''' Widening conversion from Integer to Single: Size(640, 480) becomes SizeF(640.0, 480.0). It
    ''' is exact for dimensions up to 16,777,216.
    ''' </summary>
    Friend Shared Function SizeToSizeF(value As Size) As SizeF
        Return value
    End Function

    Friend Shared Sub ShowPrnFlowPageSetup(target As Object)
        DirectCast(target, Lassalle.PrnFlow.PrnFlow).PageSetup()
    End Sub

    ''' <summary>
    ''' The flow must be a Lassalle.Flow.AddFlow; Print below casts it the same way.
    ''' </summary>
    Friend Shared Sub PrnFlowPreview(target As Object, flow As Object)
        DirectCast(target, Lassalle.PrnFlow.PrnFlow).Preview(DirectCast(flow, Lassalle.Flow.AddFlow))
    End Sub

    Friend Shared Sub PrnFlowPrint(target As Object, flow As Object)
        DirectCast(target, Lassalle.PrnFlow.PrnFlow).Print(DirectCast(flow, Lassalle.Flow.AddFlow))
    End Sub

    ''' <summary>
    ''' Invalidate only queues a repaint. Painting happens on a later pass of the message loop, not
    ''' before this returns.
    ''' </summary>
    Friend Shared Sub InvalidateControl(target As Object)
        DirectCast(target, Control).Invalidate()
    End Sub

    ''' <summary>
    ''' OverwritePrompt exists only on SaveFileDialog. The other dialog setters cast to FileDialog,
    ''' so they also accept an open-file dialog.
    ''' </summary>
    Friend Shared Sub SetSaveDialogOverwritePrompt(target As Object, value As Boolean)
        DirectCast(target, SaveFileDialog).OverwritePrompt = value
    End Sub

    Friend Shared Sub SetFileDialogCheckPathExists(target As Object, value As Boolean)
        DirectCast(target, FileDialog).CheckPathExists = value
    End Sub

    Friend Shared Sub SetFileDialogRestoreDirectory(target As Object, value As Boolean)
        DirectCast(target, FileDialog).RestoreDirectory = value
    End Sub

    Friend Shared Sub SetFileDialogValidateNames(target As Object, value As Boolean)
        DirectCast(target, FileDialog).ValidateNames = value
    End Sub

    Friend Shared Function GetControlVisible(target As Object) As Boolean
        Return DirectCast(target, Control).Visible
    End Function

    ''' <summary>
    ''' FilterIndex is one-based, so selecting the first filter entry yields 1.
    ''' </summary>
    Friend Shared Function GetFileDialogFilterIndex(target As Object) As Integer
        Return DirectCast(target, FileDialog).FilterIndex
    End Function

    ''' <summary>
    ''' Image.Save writes the given ImageFormat whatever the file extension. For example, PNG format
    ''' with a ".bmp" name still produces PNG data.
    ''' </summary>
    Friend Shared Sub SaveImageAs(image As Object, fileName As Object, format As Object)
        DirectCast(image, Image).Save(DirectCast(fileName, String), DirectCast(format, ImageFormat))
    End Sub

    ''' <summary>
    ''' Process.Start with a file name goes through the shell, so a document path opens in its
    ''' associated program. It returns Nothing when no new process is started.
    ''' </summary>
    Friend Shared Function StartProcess2(fileName As Object) As Object
        Return Process.Start(DirectCast(fileName, String))
    End Function

    ''' <summary>
    ''' The cast needs exactly List(Of Node); a list of another element type, or an array, throws
    ''' InvalidCastException.
    ''' </summary>
    Friend Shared Function GetNodeCount(target As Object) As Integer
        Return DirectCast(target, List(Of Lassalle.Flow.Node)).Count
    End Function

    Friend Shared Function GetItemBounds(target As Object) As RectangleF
        Return DirectCast(target, Lassalle.Flow.Item).Bounds
    End Function

    Friend Shared Function GetItemFillColor(target As Object) As Color
        Return DirectCast(target, Lassalle.Flow.Item).FillColor
    End Function

    ''' <summary>
    ''' Decimal text with no padding, for example 7 becomes "7" and 255 becomes "255".
    ''' </summary>
    Friend Shared Function ByteToString(value As Byte) As Object
        Return CStr(value)
    End Function

    Friend Shared Function GetCaptionCount(target As Object) As Integer
        Return DirectCast(target, List(Of Lassalle.Flow.Caption)).Count
    End Function

    Friend Shared Function GetItemThickness(target As Object) As Single
        Return DirectCast(target, Lassalle.Flow.Item).Thickness
    End Function

    ''' <summary>
    ''' Returns the same string; a Nothing value throws NullReferenceException.
    ''' </summary>
    Friend Shared Function StringToString(value As Object) As Object
        Return DirectCast(value, String).ToString()
    End Function

    Friend Shared Function GetLinkCount(target As Object) As Integer
        Return DirectCast(target, List(Of Lassalle.Flow.Link)).Count
    End Function

    Friend Shared Function GetItemDrawColor(target As Object) As Color
        Return DirectCast(target, Lassalle.Flow.Item).DrawColor
    End Function

    ''' <summary>
    ''' Color equality also compares name and known-colour state. Color.Red = Color.FromArgb(255,
    ''' 255, 0, 0) is False even though the ARGB values match; comparing ToArgb() values tests the
    ''' channels only.
    ''' </summary>
    Friend Shared Function ColorsEqual(first As Color, second As Color) As Boolean
        Return first = second
    End Function

    ''' <summary>
    ''' Late-bound division. With two Integers, "/" gives a Double, so 7 and 2 give 3.5. A zero
    ''' divisor then gives Infinity or NaN instead of throwing, but Decimal operands throw
    ''' DivideByZeroException.
    ''' </summary>
    Friend Shared Function DivideObjects(dividend As Object, divisor As Object) As Object
        Return dividend / divisor
    End Function

    ''' <summary>
    ''' CDbl of Nothing gives 0. A numeric string is parsed with the current culture, so "1.5" gives
    ''' 1.5 under en-US, and non-numeric text throws InvalidCastException.
    ''' </summary>
    Friend Shared Function ToDouble(value As Object) As Double
        Return CDbl(value)
    End Function

    Friend Shared Function GetTuplePointCount(target As Object) As Integer
        Return DirectCast(target, List(Of Tuple(Of Single, Single))).Count
    End Function

    ''' <summary>
    ''' CStr uses the current culture, so 0.5 becomes "0,5" under a culture with a decimal comma.
    ''' </summary>
    Friend Shared Function DoubleToString(value As Double) As Object
        Return CStr(value)
    End Function

    ''' <summary>
    ''' Each call adds another subscription, so adding the same handler twice makes it run twice.
    ''' The handler must already be a WebBrowserDocumentCompletedEventHandler delegate. Navigation
    ''' is asynchronous, so register before calling SetWebBrowserUrl or the event can be missed.
    ''' </summary>
    Friend Shared Sub AddWebBrowserDocumentCompleted(browser As Object, handler As Object)
        AddHandler DirectCast(browser, WebBrowser).DocumentCompleted, DirectCast(handler, WebBrowserDocumentCompletedEventHandler)
    End Sub

    Friend Shared Sub SetWebBrowserUrl(browser As Object, url As Object)
        DirectCast(browser, WebBrowser).Url = DirectCast(url, Uri)
    End Sub

    Friend Shared Sub ShowWebBrowserPageSetup(browser As Object)
        DirectCast(browser, WebBrowser).ShowPageSetupDialog()
    End Sub

    ''' <summary>
    ''' Printing acts on the currently loaded document, so it needs to follow DocumentCompleted for
    ''' the page to be present.
    ''' </summary>
    Friend Shared Sub ShowWebBrowserPrintDialog(browser As Object)
        DirectCast(browser, WebBrowser).ShowPrintDialog()
    End Sub

    ''' <summary>
    ''' After Dispose, a control throws ObjectDisposedException on most further use.
    ''' </summary>
    Friend Shared Sub DisposeComponent2(target As Object)
        DirectCast(target, System.ComponentModel.Component).Dispose()
    End Sub

    ''' <summary>
    ''' SelectedIndex is -1 when no tab is selected.
    ''' </summary>
    Friend Shared Function GetTabSelectedIndex(target As Object) As Integer
        Return DirectCast(target, TabControl).SelectedIndex
    End Function

    Friend Shared Sub CopyChartToClipboard(gantt As Object)
        DirectCast(gantt, POMGantt).CopyToClipboard()
    End Sub

    ''' <summary>
    ''' The file name and format are cast, while width and height are passed through as given.
    ''' </summary>
    Friend Shared Sub SaveChartImage(gantt As Object, fileName As Object, imageWidth As Integer, imageHeight As Integer, format As Object)
        DirectCast(gantt, POMGantt).SaveImage(DirectCast(fileName, String), imageWidth, imageHeight, DirectCast(format, ImageFormat))
    End Sub

    Friend Shared Function GetResourceLoadLabelFont(target As Object) As Object
        Return DirectCast(target, GanttProperties.ResourceProperties).LoadLabelFont
    End Function

    ''' <summary>
    ''' Size is measured in the font's own Unit, which is not necessarily points.
    ''' </summary>
    Friend Shared Function GetFontSize(target As Object) As Single
        Return DirectCast(target, Font).Size
    End Function

    ''' <summary>
    ''' Fonts are immutable. Changing the label size therefore means reading the font with
    ''' GetResourceLoadLabelFont, building a new Font from GetFontSize, and storing it here.
    ''' </summary>
    Friend Shared Sub SetResourceLoadLabelFont(target As Object, value As Object)
        DirectCast(target, GanttProperties.ResourceProperties).LoadLabelFont = DirectCast(value, Font)
    End Sub
End Class
End Namespace
