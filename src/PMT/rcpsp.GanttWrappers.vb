' Gives the form a set of shared helper routines that take loosely typed Object arguments, cast
' them with DirectCast to chart, resource, flow-diagram, dialog, drawing, string and file types,
' and then read a member, set a member or forward the call. Callers can set up Gantt chart styles,
' resources and operations, print or export grids and flow diagrams, pick image formats for
' saving, and write text files, all without holding typed references. The helpers keep no state of
' their own, so any order of use is set by the calling code. For example, a style object comes
' from GetResourceStyle or GetOperationStyle before its setters are called. A wrong runtime type
' makes DirectCast throw InvalidCastException, while Nothing passes the cast and fails only when a
' member is used.
Imports System.Windows.Forms
Imports System.IO
Imports System.Collections.Generic
Imports System.Runtime.CompilerServices
Imports C1.Win.C1Sizer
Imports Lassalle.Flow

Namespace PMT
Partial Public Class rcpsp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every wrapper carries NoInlining, so the JIT keeps each one as its own call frame rather
    ''' than merging it into the caller. ChartAreaBrush takes any Brush, unlike the period-brush
    ''' setters further down, which require a SolidBrush.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetChartAreaBrush(a As Object, b As Object)
        DirectCast(a, GanttProperties.ChartProperties).ChartAreaBrush = DirectCast(b, System.Drawing.Brush)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCaptionY(a As Object, b As Object)
        ' The caption is cast with DirectCast rather than CStr, so a non-String value such as a
        ' number throws instead of being converted.
        DirectCast(a, GanttProperties.ChartProperties).CaptionY = DirectCast(b, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetArrowWidth(a As Object, value As Single)
        DirectCast(a, GanttProperties.ChartProperties).ArrowWidth = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTickLengthX(a As Object, value As Single)
        DirectCast(a, GanttProperties.ChartProperties).TickLengthX = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetOddPeriodBrush(a As Object, b As Object)
        ' The cast is to SolidBrush, not Brush, so a HatchBrush or gradient brush fails here with
        ' InvalidCastException. Brushes.White from GetWhiteBrush is a SolidBrush and passes.
        DirectCast(a, GanttProperties.ChartProperties).OddPeriodBrush = DirectCast(b, System.Drawing.SolidBrush)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetWhiteBrush() As Object
        ' System brushes and pens are shared, process-wide instances that are immutable, so
        ' callers must not dispose them or change their properties.
        Return System.Drawing.Brushes.White
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetEvenPeriodBrush(a As Object, b As Object)
        DirectCast(a, GanttProperties.ChartProperties).EvenPeriodBrush = DirectCast(b, System.Drawing.SolidBrush)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetResourceProperties(a As Object) As Object
        ' Returns the chart's shared resource style object, which the capacity, load and
        ' invalid-load setters below then modify.
        Return DirectCast(a, GanttProperties).Resource
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetYellowGreenPen() As Object
        Return System.Drawing.Pens.YellowGreen
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCapacityPen(a As Object, b As Object)
        ' Nothing here checks the pen, so the same shared Pens.YellowGreen instance from
        ' GetYellowGreenPen can be assigned to several properties.
        DirectCast(a, GanttProperties.ResourceProperties).CapacityPen = DirectCast(b, System.Drawing.Pen)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetYellowGreenBrush() As Object
        Return System.Drawing.Brushes.YellowGreen
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCapacityBrush(a As Object, b As Object)
        DirectCast(a, GanttProperties.ResourceProperties).CapacityBrush = DirectCast(b, System.Drawing.Brush)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetRedPen() As Object
        Return System.Drawing.Pens.Red
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLoadPen(a As Object, b As Object)
        DirectCast(a, GanttProperties.ResourceProperties).LoadPen = DirectCast(b, System.Drawing.Pen)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLoadFormat(a As Object, b As Object)
        ' The format string is stored as given. Whether it is valid is decided only where the
        ' chart uses it.
        DirectCast(a, GanttProperties.ResourceProperties).LoadFormat = DirectCast(b, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetYellowBrush() As Object
        Return System.Drawing.Brushes.Yellow
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLoadBrush(a As Object, b As Object)
        DirectCast(a, GanttProperties.ResourceProperties).LoadBrush = DirectCast(b, System.Drawing.Brush)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetInvalidLoadPen(a As Object, b As Object)
        DirectCast(a, GanttProperties.ResourceProperties).InvalidLoadPen = DirectCast(b, System.Drawing.Pen)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetRedBrush() As Object
        Return System.Drawing.Brushes.Red
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetInvalidLoadBrush(a As Object, b As Object)
        DirectCast(a, GanttProperties.ResourceProperties).InvalidLoadBrush = DirectCast(b, System.Drawing.Brush)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetAllowDragging(a As Object, value As POMGantt.DragTypes)
        ' The drag setting is a POMGantt.DragTypes value passed by value, so only the cast of the
        ' style object can fail.
        DirectCast(a, GanttProperties.OperationProperties).AllowDragging = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCaptionFontX(a As Object, b As Object)
        DirectCast(a, GanttProperties.ChartProperties).CaptionFontX = DirectCast(b, System.Drawing.Font)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCaptionFontY(a As Object, b As Object)
        DirectCast(a, GanttProperties.ChartProperties).CaptionFontY = DirectCast(b, System.Drawing.Font)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTickLabelFont(a As Object, b As Object)
        ' The target is a tick step, not the chart properties, so the tick-step object must be
        ' fetched first by the caller.
        DirectCast(a, GanttProperties.TickStep).LabelFont = DirectCast(b, System.Drawing.Font)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLabelFontY(a As Object, b As Object)
        DirectCast(a, GanttProperties.ChartProperties).LabelFontY = DirectCast(b, System.Drawing.Font)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetOperationCaptionFont(a As Object, b As Object)
        DirectCast(a, GanttProperties.OperationProperties).CaptionFont = DirectCast(b, System.Drawing.Font)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFillColors(a As Object) As Object
        ' Returns the operation style's FillColors as Object. Callers cast it back themselves, so
        ' a change to it reaches the style only if the property returns a live collection rather
        ' than a copy.
        Return DirectCast(a, GanttProperties.OperationProperties).FillColors
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTickGridPen(a As Object) As Object
        ' The grid pen returned here is the one SetPenWidth and SetPenColor are meant to change.
        ' Those setters throw ArgumentException if they are given an immutable system pen such as
        ' one from GetRedPen.
        Return DirectCast(a, GanttProperties.TickStep).GridPen
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetPenWidth(a As Object, b As Single)
        ' Width is a Single in world units of the pen, so 0 still draws a one-pixel line in GDI+.
        DirectCast(a, System.Drawing.Pen).Width = b
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetPenColor(a As Object, b As System.Drawing.Color)
        DirectCast(a, System.Drawing.Pen).Color = b
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTickTime(a As Object, value As Single)
        DirectCast(a, GanttProperties.TickStep).Time = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CreateGanttResource(a As Object, b As Object, c As Object) As Object
        ' The two strings are passed unchanged to CreateResource. The returned resource is the
        ' object that the style, view-type and load-data setters below expect.
        Return DirectCast(a, POMGantt).CreateResource(DirectCast(b, String), DirectCast(c, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetResourceStyle(a As Object, b As Object)
        ' Assigning a style object shares it rather than copying it, so later changes made through
        ' the resource-property setters affect every resource that uses that style.
        DirectCast(a, Resource).Style = DirectCast(b, GanttProperties.ResourceProperties)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetResourceStyle(a As Object) As Object
        Return DirectCast(a, Resource).Style
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CreateOperationType(a As Object) As Object
        ' The new operation type's Id, read through GetOperationTypeId, is the Integer that
        ' CreateGanttOperation takes as typeId.
        Return DirectCast(a, POMGantt).CreateType()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAquaColor() As System.Drawing.Color
        Return System.Drawing.Color.Aqua
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLightGrayColor() As System.Drawing.Color
        Return System.Drawing.Color.LightGray
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetOperationHeight(a As Object, value As Single)
        DirectCast(a, GanttProperties.OperationProperties).Height = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function StringEndsWith(a As Object, b As Object) As Boolean
        ' String.EndsWith with a single String argument compares using the current culture. A
        ' Nothing suffix throws ArgumentNullException, and a Nothing receiver throws
        ' NullReferenceException.
        Return DirectCast(a, String).EndsWith(DirectCast(b, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetOperationTypeId(a As Object) As Integer
        Return DirectCast(a, GanttProperties.OperationType).Id
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CreateGanttOperation(a As Object, b As Object, c As Object, d As Object, e As Object, operationStartDate As Double, operationEndDate As Double, typeId As Integer) As Object
        ' The four Object arguments must all be Strings, or Nothing, for the casts to pass. Start
        ' and end are Doubles given straight to CreateOperation, and no check here keeps start at
        ' or below end.
        Return DirectCast(a, POMGantt).CreateOperation(DirectCast(b, String), DirectCast(c, String), DirectCast(d, String), DirectCast(e, String), operationStartDate, operationEndDate, typeId)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetOperationStyle(a As Object, b As Object)
        ' Like SetResourceStyle, this assigns a shared style reference. Changes to the height,
        ' caption font or drag mode through that style then show on every operation that uses it.
        DirectCast(a, Operation).Style = DirectCast(b, GanttProperties.OperationProperties)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetOperationStyle(a As Object) As Object
        Return DirectCast(a, Operation).Style
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SortUp(nAnzahl As Integer, a As Object, b As Object)
        ' Forwards the count and both Object arguments unchanged to pomall.piksortup. Nothing
        ' about their types is checked here.
        pomall.piksortup(nAnzahl, a, b)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTickCapacity(a As Object, value As Single)
        DirectCast(a, GanttProperties.TickStep).Capacity = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetResourceViewType(a As Object, value As Resource.ViewTypes)
        ' ViewTypes is a nested enumeration of Resource, so any integer cast to it is accepted at
        ' this point.
        DirectCast(a, Resource).ViewType = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCustomLoadData(a As Object, value As Boolean)
        DirectCast(a, Resource).CustomLoadData = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLoadData(a As Object, b As Object)
        ' The cast demands a rectangular Double(,) array. A jagged Double()() or one-dimensional
        ' Double() throws InvalidCastException, even if it holds the same numbers.
        DirectCast(a, Resource).LoadData = DirectCast(b, Double(,))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCapacityData(a As Object, b As Object)
        ' Capacity data takes the same two-dimensional Double layout as load data. This wrapper
        ' does not compare the shapes of the two arrays.
        DirectCast(a, Resource).CapacityData = DirectCast(b, Double(,))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetGrayBrush() As Object
        Return System.Drawing.Brushes.Gray
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetWhitePen() As Object
        Return System.Drawing.Pens.White
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetGrayPen() As Object
        Return System.Drawing.Pens.Gray
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetYellowPen() As Object
        Return System.Drawing.Pens.Yellow
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetHScrollBarMode(a As Object, value As GanttProperties.ScrollBarMode)
        ' The scroll-bar mode is a GanttProperties.ScrollBarMode value passed through as is.
        DirectCast(a, GanttProperties.ChartProperties).HScrollBarMode = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetDarkSeaGreenColor() As System.Drawing.Color
        Return System.Drawing.Color.DarkSeaGreen
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function DoubleToString(a As Double) As Object
        ' CStr formats with the current culture, so 1.5 becomes "1.5" under an English culture and
        ' "1,5" under a German one. The string is returned as Object.
        Return CStr(a)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSourceControl(a As Object) As Object
        ' SourceControl is the control that opened the context menu, and is Nothing when the menu
        ' was not shown from a control. GetControlName on that result then throws
        ' NullReferenceException.
        Return DirectCast(a, System.Windows.Forms.ContextMenuStrip).SourceControl
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub PrintGrid(a As Object, b As Object)
        ' The grid and second argument go to pomall.fgDrucken unchanged. The neighbouring
        ' SaveGridAsExcel, CopyGridText and CopyGrid forward to pomall in the same way.
        pomall.fgDrucken(a, b)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SaveGridAsExcel(a As Object, b As Object)
        pomall.fgAlsExcelSpeichern(a, b)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetControlName(a As Object) As Object
        ' Name can be an empty string for controls created at runtime without one, so code
        ' comparing it must allow for that.
        Return DirectCast(a, System.Windows.Forms.Control).Name
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub CopyGridText(a As Object, Mzeil As Integer, Nspal As Integer)
        ' The two Integers go through unchanged to pomall.fgKopierenTex. Nothing here checks their
        ' range against the grid.
        pomall.fgKopierenTex(a, Mzeil, Nspal)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub CopyGrid(a As Object, Mzeil As Integer, Nspal As Integer)
        pomall.fgKopieren(a, Mzeil, Nspal)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetEnumeratorOf(a As Object) As Object
        ' Returns a non-generic IEnumerator. The caller must call MoveNext before reading Current,
        ' and items come back as Object.
        Return DirectCast(a, System.Collections.IEnumerable).GetEnumerator()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetItemSelected(a As Object, b As Boolean)
        ' Selection is set on a single Lassalle.Flow.Item. Walking a collection with
        ' GetEnumeratorOf and calling this for each item changes every item.
        DirectCast(a, Lassalle.Flow.Item).Selected = b
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ExportFlowMetafile(a As Object, b As Boolean, c As Boolean, d As Boolean) As Object
        ' The three Booleans are passed through in order to AddFlow.ExportMetafile. The returned
        ' Object is what PutMetafileOnClipboard and SaveImageFile accept after their casts.
        Return DirectCast(a, Lassalle.Flow.AddFlow).ExportMetafile(b, c, d)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetControlHandle(a As Object) As IntPtr
        ' Reading Handle forces the control's window handle to be created if it does not exist
        ' yet. Calling this early, for example in a constructor, therefore creates the window
        ' ahead of time.
        Return DirectCast(a, System.Windows.Forms.Control).Handle
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function PutMetafileOnClipboard(hWnd As IntPtr, a As Object) As Boolean
        ' The window handle from GetControlHandle and a metafile from ExportFlowMetafile are
        ' passed to ClipboardMetafileHelper. Its Boolean result is returned unchanged for the
        ' caller to check.
        Return ClipboardMetafileHelper.PutEnhMetafileOnClipboard(hWnd, DirectCast(a, System.Drawing.Imaging.Metafile))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBmpFormat() As Object
        ' The five format getters return the shared ImageFormat instances that SaveImageFile and
        ' SaveGanttImage pass to the save call.
        Return System.Drawing.Imaging.ImageFormat.Bmp
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetEmfFormat() As Object
        Return System.Drawing.Imaging.ImageFormat.Emf
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPngFormat() As Object
        Return System.Drawing.Imaging.ImageFormat.Png
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetGifFormat() As Object
        Return System.Drawing.Imaging.ImageFormat.Gif
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetJpegFormat() As Object
        Return System.Drawing.Imaging.ImageFormat.Jpeg
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetFitToPage(a As Object, b As Boolean)
        ' FitToPage is set on the print helper before PreviewFlow or PrintFlow use it, because
        ' both read the helper's current settings.
        DirectCast(a, Lassalle.PrnFlow.PrnFlow).FitToPage = b
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ToSizeF(a As System.Drawing.Size) As System.Drawing.SizeF
        ' Size to SizeF is a widening conversion: Size(3, 4) becomes SizeF(3.0, 4.0) with no
        ' rounding.
        Return CType(a, System.Drawing.SizeF)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ShowPageSetup(a As Object)
        DirectCast(a, Lassalle.PrnFlow.PrnFlow).PageSetup()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub PreviewFlow(a As Object, b As Object)
        ' Preview and Print both take the print helper first and the AddFlow diagram second.
        ' Swapping the two arguments throws InvalidCastException.
        DirectCast(a, Lassalle.PrnFlow.PrnFlow).Preview(DirectCast(b, Lassalle.Flow.AddFlow))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub PrintFlow(a As Object, b As Object)
        DirectCast(a, Lassalle.PrnFlow.PrnFlow).Print(DirectCast(b, Lassalle.Flow.AddFlow))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub InvalidateControl(a As Object)
        ' Invalidate only marks the control for repainting, so the new look appears on the next
        ' paint message, not during this call.
        DirectCast(a, System.Windows.Forms.Control).Invalidate()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetOverwritePrompt(a As Object, b As Boolean)
        ' This is the only dialog setter that casts to SaveFileDialog. The others accept any
        ' FileDialog, so an OpenFileDialog passed here throws InvalidCastException.
        DirectCast(a, System.Windows.Forms.SaveFileDialog).OverwritePrompt = b
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckPathExists(a As Object, b As Boolean)
        DirectCast(a, System.Windows.Forms.FileDialog).CheckPathExists = b
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRestoreDirectory(a As Object, b As Boolean)
        DirectCast(a, System.Windows.Forms.FileDialog).RestoreDirectory = b
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetValidateNames(a As Object, b As Boolean)
        DirectCast(a, System.Windows.Forms.FileDialog).ValidateNames = b
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function IsControlVisible(a As Object) As Boolean
        Return DirectCast(a, System.Windows.Forms.Control).Visible
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFilterIndex(a As Object) As Integer
        ' FilterIndex is one-based, so the first filter in the dialog's Filter string gives 1, not
        ' 0. A caller mapping it to a format getter must count from 1.
        Return DirectCast(a, System.Windows.Forms.FileDialog).FilterIndex
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SaveImageFile(a As Object, b As Object, c As Object)
        ' Image.Save with a path and format overwrites an existing file at that path without
        ' asking. The overwrite prompt belongs to the dialog, not to this call.
        DirectCast(a, System.Drawing.Image).Save(DirectCast(b, String), DirectCast(c, System.Drawing.Imaging.ImageFormat))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSelectedTabIndex(a As Object) As Integer
        ' SelectedIndex is -1 when no tab is selected, so callers using it as an index must handle
        ' that value.
        Return DirectCast(a, System.Windows.Forms.TabControl).SelectedIndex
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AdjustGanttFontSizes(a As Object, sizeFactor As Double)
        DirectCast(a, POMGantt).AdjustFontSizes(sizeFactor)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub CopyGanttToClipboard(a As Object, imageWidth As Integer, imageHeight As Integer)
        ' The width and height go unchanged to CopyToClipboard. SaveGanttImage forwards the same
        ' pair, plus a file name and format, to SaveImage.
        DirectCast(a, POMGantt).CopyToClipboard(imageWidth, imageHeight)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SaveGanttImage(a As Object, b As Object, imageWidth As Integer, imageHeight As Integer, c As Object)
        DirectCast(a, POMGantt).SaveImage(DirectCast(b, String), imageWidth, imageHeight, DirectCast(c, System.Drawing.Imaging.ImageFormat))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLoadLabelFont(a As Object) As Object
        ' The font getters and setters below come in pairs for each style part. A caller can
        ' therefore read a font, take its size from GetFontSizeInPoints and assign a new font.
        Return DirectCast(a, GanttProperties.ResourceProperties).LoadLabelFont
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLoadLabelFont(a As Object, b As Object)
        DirectCast(a, GanttProperties.ResourceProperties).LoadLabelFont = DirectCast(b, System.Drawing.Font)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetResourceLabelFont(a As Object) As Object
        Return DirectCast(a, GanttProperties.ResourceProperties).LabelFont
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetResourceLabelFont(a As Object, b As Object)
        DirectCast(a, GanttProperties.ResourceProperties).LabelFont = DirectCast(b, System.Drawing.Font)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTickLabelFont(a As Object) As Object
        Return DirectCast(a, GanttProperties.TickStep).LabelFont
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabelFontY(a As Object) As Object
        Return DirectCast(a, GanttProperties.ChartProperties).LabelFontY
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCaptionFontX(a As Object) As Object
        Return DirectCast(a, GanttProperties.ChartProperties).CaptionFontX
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCaptionFontY(a As Object) As Object
        Return DirectCast(a, GanttProperties.ChartProperties).CaptionFontY
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetOperationCaptionFont(a As Object) As Object
        Return DirectCast(a, GanttProperties.OperationProperties).CaptionFont
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFontSizeInPoints(a As Object) As Single
        ' SizeInPoints converts from the font's own unit. A 16-pixel font therefore gives 12
        ' points at 96 DPI, not 16.
        Return DirectCast(a, System.Drawing.Font).SizeInPoints
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub CopyArrayItems(a As Object, b As Object, c As Integer)
        ' Array.Copy copies the first c elements from index 0 of each array. It throws if c is
        ' larger than either array's length, and throws ArrayTypeMismatchException when the
        ' element types cannot be converted.
        Array.Copy(DirectCast(a, Array), DirectCast(b, Array), c)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetOperationKey(a As Object) As Object
        Return DirectCast(a, Operation).Key
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetOperationStartDate(a As Object) As Double
        ' Start dates are plain Doubles, and this getter/setter pair reads and writes them
        ' directly on the operation object.
        Return DirectCast(a, Operation).StartDate
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetOperationStartDate(a As Object, Value As Double)
        DirectCast(a, Operation).StartDate = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetGanttOperation(a As Object, index As Integer) As Object
        ' The index is passed unchanged to the Operations collection, so its range and base are
        ' those of that collection.
        Return DirectCast(a, POMGantt).Operations(index)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function StartProcess(a As Object) As Object
        ' Process.Start with a string opens the file or program through the shell. It can return
        ' Nothing when no new process is started, for example when an existing process handles the
        ' request.
        Return System.Diagnostics.Process.Start(DirectCast(a, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetStringLength(a As Object) As Integer
        ' Len returns 0 for a Nothing string instead of throwing, unlike reading .Length. For
        ' example, "abc" gives 3.
        Return Len(DirectCast(a, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFileTitle(a As Object) As Object
        ' For a path such as C:\data\plan.txt this returns plan, and GetDirectoryName below
        ' returns C:\data.
        Return System.IO.Path.GetFileNameWithoutExtension(DirectCast(a, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetDirectoryName(a As Object) As Object
        Return System.IO.Path.GetDirectoryName(DirectCast(a, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ReplaceText(a As Object, b As Object, c As Object) As Object
        ' String.Replace replaces every occurrence and is case-sensitive. Replacing "a" with "b"
        ' in "Aaa" gives "Abb".
        Return DirectCast(a, String).Replace(DirectCast(b, String), DirectCast(c, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CreateTextFile(a As Object) As Object
        ' File.CreateText overwrites an existing file and returns a UTF-8 StreamWriter. The caller
        ' owns the writer and must close or dispose it, or buffered lines may never reach the
        ' file.
        Return System.IO.File.CreateText(DirectCast(a, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub WriteTextLine(a As Object, b As Object)
        ' WriteLine adds the writer's newline sequence after the text. A Nothing line writes only
        ' the newline.
        DirectCast(a, System.IO.TextWriter).WriteLine(DirectCast(b, String))
    End Sub

End Class
End Namespace
