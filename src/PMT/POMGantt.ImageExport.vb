' Keeps the chart's visible window of time and resources, redraws the whole control through a
' double buffer when the view changes, and exports the same drawing to a file or the clipboard.
' StartDate clamps the window start and fixes the window width the first time it is set. The wheel
' and resize handlers move or redraw the view through RenderEntireCanvas, which shows and syncs
' the scroll bars, paints a fresh buffer and lets an optional handler draw over it. SaveImage
' paints onto a bitmap or metafile instead, and CopyToClipboard reuses its raster path.
#Region " Imports "

Imports System.Drawing.Imaging

Imports PMT.GanttProperties

#End Region ' Imports

Namespace PMT
    Partial Public Class POMGantt
        Inherits UserControl

#Region " Private Members "

        ''' <summary>
        ''' Optional handler called with the same CanvasInfo after PaintCanvas, so anything it draws
        ''' lands on top of the built-in chart.
        ''' </summary>
        Private _customDrawHandler As CustomDrawEventHandler
        ''' <summary>
        ''' Control Graphics that the current buffer renders onto; each render disposes the previous
        ''' one before creating the next.
        ''' </summary>
        Private _bufferTarget As Graphics

#End Region ' Private Members

#Region " Property Accessors "

        ''' <summary>
        ''' Start of the visible period, stored in PreviousEnd. The window width is fixed on the
        ''' first non-NaN assignment; later assignments only move the start. Setting NaN clears
        ''' both, so the next assignment recomputes the width.
        ''' </summary>
        Public Property StartDate As Double
            Get
                StartDate = PreviousEnd
            End Get
            Set(value As Double)
                If Double.IsNaN(value) Then
                    Me.PreviousEnd = Double.NaN
                    Me._cachedPeriodWidth = Double.NaN
                ElseIf Double.IsNaN(Me._cachedPeriodWidth) Then
                    ' Example: with ViewStart NaN, MinDate 100 and EndPeriod 400 (ChartHeight
                    ' NaN), assigning 90 clamps the start to 100 and the width becomes 400 - 100 =
                    ' 300.
                    Me.PreviousEnd = Math.Max(value, CDbl(IIf(Double.IsNaN(ViewStart), MinDate, ViewStart)))
                    Me._cachedPeriodWidth = CDbl(IIf(Double.IsNaN(ChartHeight), EndPeriod, ChartHeight) - Me.PreviousEnd)
                Else
                    Me.PreviousEnd = Math.Max(value, CDbl(IIf(Double.IsNaN(ViewStart), MinDate, ViewStart)))
                End If
            End Set
        End Property

#End Region ' Property Accessors

#Region " Event Handlers "

        '  Without modifier keys the wheel scrolls through the resources,
        '  with the Shift key it scrolls through time.
        Private Sub HandleMouseWheel(ByVal a As Object, ByVal b As MouseEventArgs)
            If ModifierKeys = Keys.None Then
                ' _firstResource is 1-based: wheel up moves up one resource until the first is
                ' shown, wheel down moves down until LastResource reaches the resource count; at
                ' either limit the control beeps.
                If _firstResource > 1 And b.Delta > 0 Then
                    _firstResource -= 1
                    Call RenderEntireCanvas()
                ElseIf LastResource < _resources.Count And b.Delta < 0 Then
                    _firstResource += 1
                    Call RenderEntireCanvas()
                Else
                    Beep()
                End If
            ElseIf (ModifierKeys And Keys.Shift) = Keys.Shift Then
                ' Shift, alone or with other keys, pans time. Wheel down moves earlier by 20% of
                ' the width rounded by CInt (300 gives 60), never below the lower bound; wheel up
                ' moves later by the same step, clamped so start plus width stays within the upper
                ' bound.
                If StartDate > IIf(Double.IsNaN(ViewStart), MinDate, ViewStart) And b.Delta < 0 Then
                    StartDate = Math.Max(CDbl(IIf(Double.IsNaN(ViewStart), MinDate, ViewStart)), StartDate - CInt(_cachedPeriodWidth * 0.2))
                    Call RenderEntireCanvas()
                ElseIf PreviousEnd + _cachedPeriodWidth < IIf(Double.IsNaN(ChartHeight), EndPeriod, ChartHeight) And b.Delta > 0 Then
                    StartDate = Math.Min(CDbl(IIf(Double.IsNaN(ChartHeight), EndPeriod, ChartHeight) - _cachedPeriodWidth), StartDate + CInt(_cachedPeriodWidth * 0.2))
                    Call RenderEntireCanvas()
                Else
                    Beep()
                End If
            Else
                ' Modifiers without Shift, such as Ctrl alone, only beep.
                Beep()
            End If
        End Sub

        Private Sub HandleNoOp(ByVal a As Object, ByVal b As System.EventArgs)
        End Sub

        Private Sub HandleResize(ByVal a As Object, ByVal b As System.EventArgs)
            Call RenderEntireCanvas()
        End Sub

#End Region ' Event Handlers

#Region " Other Methods "

        ''' <summary>
        ''' Rebuilds the whole chart in an off-screen buffer; the wheel and resize handlers redraw
        ''' through this.
        ''' </summary>
        Private Sub RenderEntireCanvas()
            Dim customDraw As CustomDrawEventHandler

            '  Set the scrollbar visibility according to the number of resources and
            '  the availability of chart space.
            If (GetCurrentPeriod() < EndPeriod - MinDate Or GetHorizontalScrollBarMode(Defaults.ChartStore) = ScrollBarMode.VisibleAlways) _
            And CBool(GetHorizontalScrollBarMode(Defaults.ChartStore)) Then
                ' Shown when the stored mode is non-zero and either the current period is shorter
                ' than EndPeriod - MinDate or the mode is VisibleAlways.
                CType(GetHorizontalScrollBar(Me), HScrollBar).Visible = True
            Else
                CType(GetHorizontalScrollBar(Me), HScrollBar).Visible = False
            End If

            ' And binds tighter than Or, so this is VisibleAlways, or some but not all resources
            ' fitting; either way the stored mode must be non-zero.
            If (GetVerticalScrollBarMode(Defaults.ChartStore) = ScrollBarMode.VisibleAlways _
            Or VisibleResources.Count < _resources.Count And VisibleResources.Count <> 0) And CBool(Defaults.ChartStore.m_VScrollBarMode) Then
                CType(GetVerticalScrollBar(Me), VScrollBar).Visible = True
            Else
                CType(GetVerticalScrollBar(Me), VScrollBar).Visible = False
            End If

            '  Render the Gantt Chart onto this BufferedGraphics object rather than
            '  the Control's Graphics - to avoid flicker.
            _bufferContext.MaximumBuffer = New Size(Me.Width + 1, Me.Height + 1)
            ' Buffer and target are replaced on every render so a resize gets a buffer of the new
            ' size.
            If _graphicsBuffer IsNot Nothing Then
                _graphicsBuffer.Dispose()
                _graphicsBuffer = Nothing
            End If
            If _bufferTarget IsNot Nothing Then
                _bufferTarget.Dispose()
                _bufferTarget = Nothing
            End If
            _bufferTarget = Me.CreateGraphics()
            ' Math.Max keeps the allocation at least 1x1 when the control has zero width or
            ' height.
            _graphicsBuffer = _bufferContext.Allocate(_bufferTarget, New Rectangle(0, 0, Math.Max(1, Me.Width), Math.Max(1, Me.Height)))
            _canvasInfo = New CanvasInfo(_graphicsBuffer.Graphics, Me)

            '  Render the canvas.
            Call PaintCanvas(_canvasInfo)
            ' Copying the field to a local means the invoke uses the handler the null check saw.
            customDraw = _customDrawHandler
            If customDraw IsNot Nothing Then
                customDraw.Invoke(_canvasInfo)
            End If

            '  Synchronise the scroll bars with the visible period and resources.
            If CType(GetHorizontalScrollBar(Me), HScrollBar).Visible Then
                With CType(GetHorizontalScrollBar(Me), HScrollBar)
                    If Double.IsNaN(PreviousEnd) Then
                        .Enabled = False
                    Else
                        .Minimum = CInt(IIf(Double.IsNaN(ViewStart), MinDate, ViewStart))
                        ' Maximum is the upper bound minus the width, so Value holds the window
                        ' start directly: bounds 100 and 400 with width 200 give a range of 100 to
                        ' 200.
                        .Maximum = CInt(IIf(Double.IsNaN(ChartHeight), EndPeriod, ChartHeight) - _cachedPeriodWidth)
                        .Value = CInt(PreviousEnd)
                        .SmallChange = CInt(GetTickStepTime(CType(GetChartProperties(Defaults), GanttProperties.ChartProperties).MinorTickStepStore))
                        .LargeChange = CInt(GetTickStepTime(CType(GetChartProperties(Defaults), GanttProperties.ChartProperties).MajorTickStepStore))
                        .Enabled = True
                    End If
                End With
            End If

            If CType(GetVerticalScrollBar(Me), VScrollBar).Visible Then
                With CType(GetVerticalScrollBar(Me), VScrollBar)
                    ' The bar can be visible but disabled when VisibleAlways shows it while every
                    ' resource already fits.
                    If VisibleResources.Count < _resources.Count Then
                        .Enabled = True
                    Else
                        .Enabled = False
                    End If
                End With
            End If

            MyBase.Refresh()
        End Sub


        Public Overloads Sub SaveImage(ByVal fileName As String)
            Call SaveImage(fileName, GetClientBounds(Me).Width, GetClientBounds(Me).Height, ImageFormat.Png)
        End Sub

        Public Overloads Sub SaveImage(ByVal fileName As String, ByVal imageFormat As ImageFormat)
            Call SaveImage(fileName, GetClientBounds(Me).Width, GetClientBounds(Me).Height, imageFormat)
        End Sub

        ''' <summary>
        ''' EMF and WMF are recorded into a metafile file; other formats are painted on a bitmap and
        ''' saved, or copied to the clipboard when fileName is Nothing.
        ''' </summary>
        Public Overloads Sub SaveImage(ByVal fileName As String, ByVal imageWidth As Integer, ByVal imageHeight As Integer, ByVal fileFormat As ImageFormat)
            Dim b As Bitmap, [at] As CanvasInfo, [g] As Graphics
            Dim hdc As IntPtr, h As Graphics
            Dim metafileImage As Metafile

            If fileFormat Is ImageFormat.Emf Or fileFormat Is ImageFormat.Wmf Then
                ' This bitmap only supplies the reference HDC for the metafile; the CanvasInfo
                ' built on its Graphics is then pointed at the metafile Graphics.
                b = New Bitmap(imageWidth, imageHeight, PixelFormat.Format32bppArgb)
                [g] = Graphics.FromImage(b)

                '  setup the Canvas - to be drawn on.
                [at] = New CanvasInfo([g], Me)
                hdc = [g].GetHdc()
                metafileImage = New Metafile(fileName, hdc)
                [g].ReleaseHdc(hdc)
                [g].Dispose()
                [g] = Graphics.FromImage(metafileImage)
                [at].Canvas = [g]
                ' The metafile path draws through PaintChart with False rather than PaintCanvas.
                Call PaintChart([at], False)
                ' Disposing the metafile Graphics before the Metafile completes the recording.
                [g].Dispose()
                metafileImage.Dispose()
            Else
                b = New Bitmap(imageWidth, imageHeight)
                h = Graphics.FromImage(b)

                '  setup the Canvas - to be drawn on.
                [at] = New CanvasInfo(h, Me)
                Call PaintCanvas([at])
                h.Dispose()
                If fileName Is Nothing Then
                    Clipboard.SetImage(b)
                Else
                    Try
                        b.Save(fileName, fileFormat)
                    Catch ex As Exception
                        ' A failed save disposes the bitmap and raises a new Exception whose
                        ' message comes from LookupText, without the original as inner exception.
                        b.Dispose()
                        Throw New Exception(CStr(LookupText(253782)))
                    End Try
                End If
            End If

            b.Dispose()
        End Sub


        Public Overloads Sub CopyToClipboard()
            Call CopyToClipboard(GetClientBounds(Me).Width, GetClientBounds(Me).Height)
        End Sub

        Public Overloads Sub CopyToClipboard(ByVal imageWidth As Integer, ByVal imageHeight As Integer)
            ' Nothing with PNG selects the raster branch of SaveImage, which puts the bitmap on
            ' the clipboard.
            Call SaveImage(CType(Nothing, String), imageWidth, imageHeight, ImageFormat.Png)
        End Sub

#End Region ' Other Methods

    End Class
End Namespace
