' Prints an SVG file through a WebBrowser that is never placed on a form, saves the Gantt control
' as a PNG image, and steps the chart's fonts up or down from two menu items. DruckenSVG only
' starts navigation. The printing itself happens later in the DocumentCompleted handler, which
' shows the page setup and print dialogs and then disposes the browser. Both font handlers replace
' seven default fonts of the POMGantt with new Font objects and then call NeuzeichnenGantt once so
' the new sizes are drawn. Growing adds 2 in each font's own unit. Shrinking subtracts 1 point and
' builds every font in points.
Imports System.Drawing.Imaging
Namespace PMT
Partial Public Class GanttChartForm3
    Inherits Form

    ''' <summary>
    ''' Datei must be a path or URI string the Uri constructor accepts; an invalid one throws here,
    ''' in the caller, before any handler runs. Each call creates its own browser, which stays alive
    ''' until the handler disposes it.
    ''' </summary>
    Public Sub DruckenSVG(Datei As [String])
        Dim br As New WebBrowser()
        AddHandler br.DocumentCompleted, New WebBrowserDocumentCompletedEventHandler(AddressOf OnWebBrowserDocumentCompleted)

        ' Assigning Url starts asynchronous navigation, so this method returns before the document
        ' is loaded or printed.
        br.Url = New Uri(Datei)
    End Sub

    Private Sub OnWebBrowserDocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)
        Try
            Dim ser = DirectCast(sender, WebBrowser)
            Dim state As System.Windows.Forms.WebBrowserReadyState = ser.ReadyState
            ' DocumentCompleted can be raised before the whole page is ready, for example once per
            ' frame. Only when the browser reports Complete are the dialogs shown and the browser
            ' disposed, so an earlier event leaves it alive for the later one.
            If state.Equals(System.Windows.Forms.WebBrowserReadyState.Complete) Then
                ser.ShowPageSetupDialog()
                ser.ShowPrintDialog()
                ser.Dispose()
            End If
        Catch ex As Exception
            ' Any exception from the cast or the dialogs is shown with its full text. The browser
            ' is then disposed so a failed print does not leave it behind.
            MsgBox("Fehler beim Drucken: " & ex.ToString)
            DirectCast(sender, WebBrowser).Dispose()
        End Try
    End Sub

    Public Sub POMsaveImageAs()
        Dim resultFormat As ImageFormat
        Dim Dateidialog As SaveFileDialog
        Dateidialog = New SaveFileDialog()
        With Dateidialog
            ' The filter has a single entry, so FilterIndex passed to GetImageFormat below is 1
            ' when the user confirms.
            .Filter = "PNG-Bild|*.png||"
            .DefaultExt = ".png"
            .FileName = ""
            .OverwritePrompt = True
            .CheckPathExists = True
            .RestoreDirectory = False
            .ValidateNames = True
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' If the chart is hidden, nothing is written even though the user already picked a
                ' file, and no message is shown.
                If GanttX.Visible Then
                    resultFormat = GetImageFormat(.FilterIndex)
                    Dim gantt = GanttX
                    ' The shared ImageWidth and ImageHeight are overwritten from LevelCount and
                    ' SlotCount before SaveImage reads them. This changes the stored values for
                    ' every later reader as well.
                    Geometry.UiDefaults.ImageWidth = Geometry.UiDefaults.LevelCount
                    Geometry.UiDefaults.ImageHeight = Geometry.UiDefaults.SlotCount
                    gantt.SaveImage(.FileName, Geometry.UiDefaults.ImageWidth, Geometry.UiDefaults.ImageHeight, resultFormat)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Each font is read, rebuilt with the same name, style and unit at size plus 2, and assigned
    ''' back. For example, a 9-point label becomes 11 points and a 12-pixel font becomes 14 pixels.
    ''' There is no upper limit, so repeated clicks keep growing the fonts.
    ''' </summary>
    Private Sub IncreaseFontSizes(sender As Object, e As EventArgs) Handles ZeichenVergrößernToolStripMenuItem.Click
        Dim fontSize As Single
        Dim loadLabelFont As Font = CType(GanttX, POMGantt).Defaults.Resource.LoadLabelFont
        fontSize = loadLabelFont.Size
        fontSize += 2.0F
        CType(GanttX, POMGantt).Defaults.Resource.LoadLabelFont = New System.Drawing.Font(loadLabelFont.Name, fontSize, loadLabelFont.Style, loadLabelFont.Unit)
        loadLabelFont = Nothing
        Dim labelFont As Font = CType(GanttX, POMGantt).Defaults.Resource.LabelFont
        fontSize = labelFont.Size
        fontSize += 2.0F
        CType(GanttX, POMGantt).Defaults.Resource.LabelFont = New System.Drawing.Font(labelFont.Name, fontSize, labelFont.Style, labelFont.Unit)
        labelFont = Nothing
        Dim tickFont As Font = CType(GanttX, POMGantt).Defaults.Chart.MajorTickStep.LabelFont
        fontSize = tickFont.Size
        fontSize += 2.0F
        CType(GanttX, POMGantt).Defaults.Chart.MajorTickStep.LabelFont = New System.Drawing.Font(tickFont.Name, fontSize, tickFont.Style, tickFont.Unit)
        tickFont = Nothing
        Dim axisLabelFont As Font = CType(GanttX, POMGantt).Defaults.Chart.LabelFontY
        fontSize = axisLabelFont.Size
        fontSize += 2.0F
        CType(GanttX, POMGantt).Defaults.Chart.LabelFontY = New System.Drawing.Font(axisLabelFont.Name, fontSize, axisLabelFont.Style, axisLabelFont.Unit)
        axisLabelFont = Nothing
        Dim captionFontX As Font = CType(GanttX, POMGantt).Defaults.Chart.CaptionFontX
        fontSize = captionFontX.Size
        fontSize += 2.0F
        CType(GanttX, POMGantt).Defaults.Chart.CaptionFontX = New System.Drawing.Font(captionFontX.Name, fontSize, captionFontX.Style, captionFontX.Unit)
        captionFontX = Nothing
        Dim captionFontY As Font = CType(GanttX, POMGantt).Defaults.Chart.CaptionFontY
        fontSize = captionFontY.Size
        fontSize += 2.0F
        CType(GanttX, POMGantt).Defaults.Chart.CaptionFontY = New System.Drawing.Font(captionFontY.Name, fontSize, captionFontY.Style, captionFontY.Unit)
        captionFontY = Nothing
        Dim operationFont As Font = CType(GanttX, POMGantt).Defaults.Operation.CaptionFont
        fontSize = operationFont.Size
        fontSize += 2.0F
        CType(GanttX, POMGantt).Defaults.Operation.CaptionFont = New System.Drawing.Font(operationFont.Name, fontSize, operationFont.Style, operationFont.Unit)
        operationFont = Nothing
        ' Redraws once after all seven fonts are replaced, so the chart never shows a mix of old
        ' and new sizes.
        NeuzeichnenGantt(GanttX)
    End Sub

    ''' <summary>
    ''' Reads SizeInPoints and uses the Font constructor without a unit, so every rebuilt font is in
    ''' points whatever unit it had before. For example, 12 points becomes 11. A font at 1.5 points
    ''' passes the check below and becomes 0.5, which is still a valid size.
    ''' </summary>
    Private Sub DecreaseFontSizes(sender As Object, e As EventArgs) Handles ZeichenVerkleinernToolStripMenuItem.Click
        Dim fontSize As Single
        Dim loadLabelFont As Font = CType(GanttX, POMGantt).Defaults.Resource.LoadLabelFont
        fontSize = loadLabelFont.SizeInPoints
        ' A font at 1 point or less is left at its size, since the Font constructor rejects a
        ' size of 0 or less.
        If fontSize > 1 Then fontSize -= 1
        CType(GanttX, POMGantt).Defaults.Resource.LoadLabelFont = New System.Drawing.Font(loadLabelFont.Name, fontSize, loadLabelFont.Style)
        loadLabelFont = Nothing
        Dim labelFont As Font = CType(GanttX, POMGantt).Defaults.Resource.LabelFont
        fontSize = labelFont.SizeInPoints
        If fontSize > 1 Then fontSize -= 1
        CType(GanttX, POMGantt).Defaults.Resource.LabelFont = New System.Drawing.Font(labelFont.Name, fontSize, labelFont.Style)
        labelFont = Nothing
        Dim tickFont As Font = CType(GanttX, POMGantt).Defaults.Chart.MajorTickStep.LabelFont
        fontSize = tickFont.SizeInPoints
        If fontSize > 1 Then fontSize -= 1
        CType(GanttX, POMGantt).Defaults.Chart.MajorTickStep.LabelFont = New System.Drawing.Font(tickFont.Name, fontSize, tickFont.Style)
        tickFont = Nothing
        Dim axisLabelFont As Font = CType(GanttX, POMGantt).Defaults.Chart.LabelFontY
        fontSize = axisLabelFont.SizeInPoints
        If fontSize > 1 Then fontSize -= 1
        CType(GanttX, POMGantt).Defaults.Chart.LabelFontY = New System.Drawing.Font(axisLabelFont.Name, fontSize, axisLabelFont.Style)
        axisLabelFont = Nothing
        Dim captionFontX As Font = CType(GanttX, POMGantt).Defaults.Chart.CaptionFontX
        fontSize = captionFontX.SizeInPoints
        If fontSize > 1 Then fontSize -= 1
        CType(GanttX, POMGantt).Defaults.Chart.CaptionFontX = New System.Drawing.Font(captionFontX.Name, fontSize, captionFontX.Style)
        captionFontX = Nothing
        Dim captionFontY As Font = CType(GanttX, POMGantt).Defaults.Chart.CaptionFontY
        fontSize = captionFontY.SizeInPoints
        If fontSize > 1 Then fontSize -= 1
        CType(GanttX, POMGantt).Defaults.Chart.CaptionFontY = New System.Drawing.Font(captionFontY.Name, fontSize, captionFontY.Style)
        captionFontY = Nothing
        Dim operationFont As Font = CType(GanttX, POMGantt).Defaults.Operation.CaptionFont
        fontSize = operationFont.SizeInPoints
        If fontSize > 1 Then fontSize -= 1
        CType(GanttX, POMGantt).Defaults.Operation.CaptionFont = New System.Drawing.Font(operationFont.Name, fontSize, operationFont.Style)
        operationFont = Nothing
        NeuzeichnenGantt(GanttX)
    End Sub

    ''' <summary>
    ''' Has the EventHandler signature and ignores both arguments.
    ''' </summary>
    Private Sub EmptyHandler(sender As Object, e As EventArgs)
    End Sub

End Class
End Namespace
