' This partial form class prints an SVG file through a hidden WebBrowser, saves the Gantt chart as
' an image, and changes the chart's fonts from zoom menu items and when the chart is resized.
' Printing runs in two steps: DruckenSVG starts loading the file, and OnSvgDocumentCompleted shows
' the dialogs later, once the load has finished. Saving goes from POMGanttSpeichern to
' POMsaveImageAs, which uses GetImageFormat to turn the chosen filter into an image format. The
' zoom and resize handlers replace fonts on the chart's Defaults and then call RefreshGantt.
' UpdateScaleFactor keeps the last chart height in _scaleFactor.
Namespace PMT
Partial Public Class GanttChartForm

    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The browser is never shown, and only the event handler can reach it, through sender. Loading
    ''' is asynchronous, so this method returns before anything is printed. Datei must form an
    ''' absolute URI or file path, because the Uri constructor throws on a relative path.
    ''' </summary>
    Public Sub DruckenSVG(Datei As String)
        Dim wbPrint As New WebBrowser
        ' The handler is attached before Url is set, so a completion that fires during navigation
        ' is not missed.
        AddHandler wbPrint.DocumentCompleted, AddressOf OnSvgDocumentCompleted
        wbPrint.Url = New Uri(Datei)
    End Sub

    ''' <summary>
    ''' DocumentCompleted can fire more than once for one page, so the dialogs open only when
    ''' ReadyState is Complete. The browser is disposed only on that branch.
    ''' </summary>
    Private Sub OnSvgDocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)
        Dim s As System.Windows.Forms.WebBrowserReadyState
        Try
            s = DirectCast(sender, WebBrowser).ReadyState

            If s.Equals(WebBrowserReadyState.Complete) Then
                ' The page setup result is not checked, so the print dialog follows even when page
                ' setup is cancelled.
                DirectCast(sender, WebBrowser).ShowPageSetupDialog()
                DirectCast(sender, WebBrowser).ShowPrintDialog()
                DirectCast(sender, WebBrowser).Dispose()
            End If

        Catch ex As Exception
            ' Any exception, including a failed cast of sender, is shown as the lookup text
            ' followed by the exception text.
            MsgBox(GetLookupItem(121106) & ExceptionToText(ex))
        End Try
    End Sub

    Public Sub POMGanttSpeichern()
        POMsaveImageAs()
        Exit Sub
    End Sub

    ''' <summary>
    ''' ButtonNo is a SaveFileDialog.FilterIndex, which is 1-based, so these cases must match the
    ''' order of the entries in the filter string. For example, index 3 gives Jpeg, and 0 or 6 falls
    ''' through to Png.
    ''' </summary>
    Private Function GetImageFormat(ByVal ButtonNo As Integer) As System.Drawing.Imaging.ImageFormat

        Dim sstart As Integer 'Startzahl des Select
        Dim bFormat As Imaging.ImageFormat

        sstart = ButtonNo

        Select Case sstart
            Case 1 '"Png"
                bFormat = Imaging.ImageFormat.Png

            Case 2 '"Gif"
                bFormat = Imaging.ImageFormat.Gif

            Case 3 '"Jpeg"
                bFormat = Imaging.ImageFormat.Jpeg

            Case 4 '"Bmp"
                bFormat = Imaging.ImageFormat.Bmp

            Case 5 '"Emf"
                bFormat = Imaging.ImageFormat.Emf

            Case Else '"Png"
                bFormat = Imaging.ImageFormat.Png

        End Select

        Return bFormat
    End Function

    ''' <summary>
    ''' The file format is chosen only from the filter index, not from the extension the user types.
    ''' With the second filter selected, "plan.png" is written as Gif data.
    ''' </summary>
    Public Sub POMsaveImageAs()

        Dim saveFileDialog1 As System.Windows.Forms.SaveFileDialog

        saveFileDialog1 = New System.Windows.Forms.SaveFileDialog

        saveFileDialog1.Filter = GetLookupItem(24948)
        saveFileDialog1.DefaultExt = GetLookupItem(2622)
        saveFileDialog1.FileName = GetLookupItem(2632)
        saveFileDialog1.OverwritePrompt = True
        saveFileDialog1.CheckPathExists = True
        ' With RestoreDirectory False, the process's current directory may stay on the folder the
        ' user browsed to.
        saveFileDialog1.RestoreDirectory = False
        saveFileDialog1.ValidateNames = True

        If saveFileDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ' When the chart control is not visible, the dialog closes and nothing is written,
            ' without any message.
            If GetControlVisible(GetPomGantt(Me)) Then
                Dim bFormat As Imaging.ImageFormat = GetImageFormat(saveFileDialog1.FilterIndex)

                Dim gantt As Object = GetPomGantt(Me)
                ' The export size is copied from LevelCount and SlotCount into Geometry.UiDefaults
                ' before the call, and it stays there afterwards.
                Geometry.UiDefaults.ExportWidth = Geometry.UiDefaults.LevelCount
                Geometry.UiDefaults.ExportHeight = Geometry.UiDefaults.SlotCount
                SaveGanttImage(gantt, saveFileDialog1.FileName, Geometry.UiDefaults.ExportWidth, Geometry.UiDefaults.ExportHeight, bFormat)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enlarges all seven chart fonts by 2 in each font's Size. Each font keeps its own Unit.
    ''' </summary>
    Private Sub IncreaseFontSizes(ByVal sender As Object, ByVal e As System.EventArgs) Handles _zoomInMenuItem.Click
        ' Each block fetches the chart again, casts it to POMGantt, reads one font, builds a new
        ' Font at Size + 2 with the same name, style and unit, and sets it back. For example, a
        ' 12-pixel font becomes 14 pixels. No upper limit is applied.
        Dim newfontsize As Single
        Dim fontResourceLoad As Font
        Dim fontResource As Font
        Dim fontTickStep As Font
        Dim fontLabelY As Font
        Dim fontCaptionX As Font
        Dim fontCaptionY As Font
        Dim fontOperation As Font

        fontResourceLoad = GetResourceLoadLabelFont(GetResource(DirectCast(GetPomGantt(Me), POMGantt).Defaults))
        newfontsize = fontResourceLoad.Size
        newfontsize += 2
        SetResourceLoadLabelFont(GetResource(DirectCast(GetPomGantt(Me), POMGantt).Defaults), New System.Drawing.Font(fontResourceLoad.Name, newfontsize, fontResourceLoad.Style, fontResourceLoad.Unit))
        fontResourceLoad = Nothing

        fontResource = GetResourceLabelFont(GetResource(DirectCast(GetPomGantt(Me), POMGantt).Defaults))
        newfontsize = fontResource.Size
        newfontsize += 2
        SetResourceLabelFont(GetResource(DirectCast(GetPomGantt(Me), POMGantt).Defaults), New System.Drawing.Font(fontResource.Name, newfontsize, fontResource.Style, fontResource.Unit))
        fontResource = Nothing

        fontTickStep = GetTickStepLabelFont(GetMajorTickStep(GetChartProperties(DirectCast(GetPomGantt(Me), POMGantt).Defaults)))
        newfontsize = fontTickStep.Size
        newfontsize += 2
        SetTickLabelFont(GetMajorTickStep(GetChartProperties(DirectCast(GetPomGantt(Me), POMGantt).Defaults)), New System.Drawing.Font(fontTickStep.Name, newfontsize, fontTickStep.Style, fontTickStep.Unit))
        fontTickStep = Nothing

        fontLabelY = GetChartLabelFontY(GetChartProperties(DirectCast(GetPomGantt(Me), POMGantt).Defaults))
        newfontsize = fontLabelY.Size
        newfontsize += 2
        SetLabelFontY(GetChartProperties(DirectCast(GetPomGantt(Me), POMGantt).Defaults), New System.Drawing.Font(fontLabelY.Name, newfontsize, fontLabelY.Style, fontLabelY.Unit))
        fontLabelY = Nothing

        fontCaptionX = GetChartCaptionFontX(GetChartProperties(DirectCast(GetPomGantt(Me), POMGantt).Defaults))
        newfontsize = fontCaptionX.Size
        newfontsize += 2
        SetCaptionFontX(GetChartProperties(DirectCast(GetPomGantt(Me), POMGantt).Defaults), New System.Drawing.Font(fontCaptionX.Name, newfontsize, fontCaptionX.Style, fontCaptionX.Unit))
        fontCaptionX = Nothing

        fontCaptionY = GetChartCaptionFontY(GetChartProperties(DirectCast(GetPomGantt(Me), POMGantt).Defaults))
        newfontsize = fontCaptionY.Size
        newfontsize += 2
        SetCaptionFontY(GetChartProperties(DirectCast(GetPomGantt(Me), POMGantt).Defaults), New System.Drawing.Font(fontCaptionY.Name, newfontsize, fontCaptionY.Style, fontCaptionY.Unit))
        fontCaptionY = Nothing

        fontOperation = GetOperationCaptionFont(GetOperation(DirectCast(GetPomGantt(Me), POMGantt).Defaults))
        newfontsize = fontOperation.Size
        newfontsize += 2
        SetOperationCaptionFont(GetOperation(DirectCast(GetPomGantt(Me), POMGantt).Defaults), New System.Drawing.Font(fontOperation.Name, newfontsize, fontOperation.Style, fontOperation.Unit))
        fontOperation = Nothing

        ' The chart is redrawn once, after all seven fonts are replaced.
        RefreshGantt(GetPomGantt(Me))
    End Sub

    ''' <summary>
    ''' Shrinks all seven fonts by 1 point. It reads SizeInPoints and rebuilds each font in points,
    ''' so one enlarge followed by one shrink does not restore the size: 8 pt becomes 10 pt, then 9
    ''' pt. A font at 1 pt or less keeps its size, since the Font constructor rejects a size of zero
    ''' or below.
    ''' </summary>
    Private Sub DecreaseFontSizes(ByVal sender As Object, ByVal e As System.EventArgs) Handles _zoomOutMenuItem.Click
        ' The new fonts are built without a unit, so they default to GraphicsUnit.Point, and a
        ' font that was in pixels comes back in points.
        Dim newfontsize As Single
        Dim fontResourceLoad As Font
        Dim fontResource As Font
        Dim fontTickStep As Font
        Dim fontLabelY As Font
        Dim fontCaptionX As Font
        Dim fontCaptionY As Font
        Dim fontOperation As Font

        fontResourceLoad = GetResourceLoadLabelFont(GetResource(DirectCast(GetPomGantt(Me), POMGantt).Defaults))
        newfontsize = fontResourceLoad.SizeInPoints
        ' A size of exactly 1 stays at 1. A fractional size such as 1.5 still drops to 0.5, which
        ' is above zero and accepted.
        If newfontsize > 1 Then newfontsize -= 1
        SetResourceLoadLabelFont(GetResource(DirectCast(GetPomGantt(Me), POMGantt).Defaults), New System.Drawing.Font(fontResourceLoad.Name, newfontsize, fontResourceLoad.Style))
        fontResourceLoad = Nothing

        fontResource = GetResourceLabelFont(GetResource(DirectCast(GetPomGantt(Me), POMGantt).Defaults))
        newfontsize = fontResource.SizeInPoints
        If newfontsize > 1 Then newfontsize -= 1
        SetResourceLabelFont(GetResource(DirectCast(GetPomGantt(Me), POMGantt).Defaults), New System.Drawing.Font(fontResource.Name, newfontsize, fontResource.Style))
        fontResource = Nothing

        fontTickStep = GetTickStepLabelFont(GetMajorTickStep(GetChartProperties(DirectCast(GetPomGantt(Me), POMGantt).Defaults)))
        newfontsize = fontTickStep.SizeInPoints
        If newfontsize > 1 Then newfontsize -= 1
        SetTickLabelFont(GetMajorTickStep(GetChartProperties(DirectCast(GetPomGantt(Me), POMGantt).Defaults)), New System.Drawing.Font(fontTickStep.Name, newfontsize, fontTickStep.Style))
        fontTickStep = Nothing

        fontLabelY = GetChartLabelFontY(GetChartProperties(DirectCast(GetPomGantt(Me), POMGantt).Defaults))
        newfontsize = fontLabelY.SizeInPoints
        If newfontsize > 1 Then newfontsize -= 1
        SetLabelFontY(GetChartProperties(DirectCast(GetPomGantt(Me), POMGantt).Defaults), New System.Drawing.Font(fontLabelY.Name, newfontsize, fontLabelY.Style))
        fontLabelY = Nothing

        fontCaptionX = GetChartCaptionFontX(GetChartProperties(DirectCast(GetPomGantt(Me), POMGantt).Defaults))
        newfontsize = fontCaptionX.SizeInPoints
        If newfontsize > 1 Then newfontsize -= 1
        SetCaptionFontX(GetChartProperties(DirectCast(GetPomGantt(Me), POMGantt).Defaults), New System.Drawing.Font(fontCaptionX.Name, newfontsize, fontCaptionX.Style))
        fontCaptionX = Nothing

        fontCaptionY = GetChartCaptionFontY(GetChartProperties(DirectCast(GetPomGantt(Me), POMGantt).Defaults))
        newfontsize = fontCaptionY.SizeInPoints
        If newfontsize > 1 Then newfontsize -= 1
        SetCaptionFontY(GetChartProperties(DirectCast(GetPomGantt(Me), POMGantt).Defaults), New System.Drawing.Font(fontCaptionY.Name, newfontsize, fontCaptionY.Style))
        fontCaptionY = Nothing

        fontOperation = GetOperationCaptionFont(GetOperation(DirectCast(GetPomGantt(Me), POMGantt).Defaults))
        newfontsize = fontOperation.SizeInPoints
        If newfontsize > 1 Then newfontsize -= 1
        SetOperationCaptionFont(GetOperation(DirectCast(GetPomGantt(Me), POMGantt).Defaults), New System.Drawing.Font(fontOperation.Name, newfontsize, fontOperation.Style))
        fontOperation = Nothing

        ' The chart is redrawn once, after all seven fonts are replaced.
        RefreshGantt(GetPomGantt(Me))
    End Sub

#Region "Events"

    ''' <summary>
    ''' Any mouse button on a bar opens the rename prompt with the current caption filled in.
    ''' InputBox returns an empty string on Cancel, and then the caption is kept.
    ''' </summary>
    Private Sub OnOperationDoubleClick(oper As Operation, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _ganttChart.OperationDblClick
        If oper Is Nothing Then Return
        ' The prompt text comes from lookup item 203024, the title is the form's caption, and the
        ' default answer is the bar's current caption.
        Dim newCaption As String = InputBox(GetLookupItem(203024), Me.Text, GetOperationCaption(oper))
        ' A whitespace-only answer is not empty, so it replaces the caption.
        If newCaption <> "" Then SetOperationCaption(oper, newCaption)
        ' The chart is redrawn even when the caption did not change.
        RefreshGantt(GetPomGantt(Me))
    End Sub

    ''' <summary>
    ''' _scaleFactor holds the last chart height, not a ratio. Each resize scales the fonts by the
    ''' new height divided by the previous one, so the steps multiply: 400 to 500 gives 1.25, then
    ''' 500 to 450 gives 0.9, for 1.125 overall.
    ''' </summary>
    Private Sub UpdateScaleFactor(ByVal sender As Object, ByVal e As System.EventArgs) Handles _ganttChart.Resize
        Dim zoomfaktor As Double
        Dim neueHoehe As Double

        neueHoehe = GetControlHeight(GetPomGantt(Me))

        ' While _scaleFactor is 0 or less, nothing is rescaled and the field stays unchanged. A
        ' height of 0 (the form minimized) is skipped too, so the base is not lost.
        If _scaleFactor > 0 And neueHoehe > 0 Then
            zoomfaktor = neueHoehe / _scaleFactor 'Aktueller Faktor (zoomfaktor) zur Schablone

            Dim gantt As Object = GetPomGantt(Me)
            AdjustGanttFontSizes(gantt, zoomfaktor)
            RefreshGantt(gantt)

            ' The new height is stored only after the fonts are adjusted, so the next resize is
            ' measured from this height.
            _scaleFactor = neueHoehe
        End If
    End Sub

#End Region

End Class
End Namespace
