' Exports the Gantt chart of the Ablauf form. It prints an SVG file through a hidden WebBrowser,
' saves the chart as an image or copies it to the clipboard, and grows or shrinks the chart's
' fonts. Printing takes two steps: DruckenSVG only starts navigation, and the DocumentCompleted
' handler opens the dialogs once the page has loaded. Saving an image maps the chosen filter entry
' to an ImageFormat through GetImageFormat. Five rule radio buttons share ApplySequencingRule, and
' a menu item saves the sequence as XML through SaveXMLFile.
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Namespace PMT
Partial Public Class Ablauf
    Inherits Form

    ''' <summary>
    ''' Datei must be an absolute path or URI, because the Uri constructor throws UriFormatException
    ''' on a relative path. The browser is never shown, and nothing prints here, because the
    ''' document must finish loading before the dialogs can act on it.
    ''' </summary>
    Sub DruckenSVG(Datei As String)

        Dim TempWeb As New WebBrowser
        ' The handler is attached before Navigate, so the completion event cannot fire before
        ' anyone listens.
        AddHandler TempWeb.DocumentCompleted, AddressOf OnPrintDocumentCompleted
        TempWeb.Navigate(New Uri(Datei))

    End Sub

#Region "POMGantt"
    Private Sub OnPrintDocumentCompleted(ByVal sender As Object, ByVal e As WebBrowserDocumentCompletedEventArgs)

        ' Page setup comes first, so the margins and paper chosen there apply when the print
        ' dialog then prints the loaded document.
        CType(sender, WebBrowser).ShowPageSetupDialog()
        CType(sender, WebBrowser).ShowPrintDialog()
        ' Printing goes on after the dialog returns, so this browser is released when the form closes.
        Dim browser As WebBrowser = CType(sender, WebBrowser)
        AddHandler Me.FormClosed, Sub(s As Object, a As FormClosedEventArgs) browser.Dispose()

    End Sub

    Private Sub OnSaveImageClick(sender As Object, e As EventArgs) Handles GanttChartSpeichernToolStripMenuItem.Click
        POMGanttSpeichern()
    End Sub
    Private Sub OnCopyImageClick(sender As Object, e As EventArgs) Handles GanttChartkopierenToolStripMenuItem.Click
        POMGanttKopieren()
    End Sub
    ''' <summary>
    ''' The two menu handlers above only forward to these public methods, so other code can copy or
    ''' save the chart the same way.
    ''' </summary>
    Public Sub POMGanttKopieren()
        PomGantt1.CopyToClipboard()
    End Sub
    Public Sub POMGanttSpeichern()
        POMsaveImageAs()
    End Sub
    ''' <summary>
    ''' index is the 1-based FilterIndex of the save dialog, so the cases follow the order of the
    ''' filter string; for example, 3 gives Png. Any other value leaves the result Nothing.
    ''' </summary>
    Private Function GetImageFormat(ByVal index As Integer) As ImageFormat
        Dim temp As ImageFormat = Nothing
        Select Case index
            Case 1
                temp = ImageFormat.Bmp
            Case 2
                temp = ImageFormat.Jpeg
            Case 3
                temp = ImageFormat.Png
            Case 4
                temp = ImageFormat.Tiff
            Case 5
                temp = ImageFormat.Emf
        End Select
        Return temp
    End Function
    Public Sub POMsaveImageAs()
        Dim saveFD As New SaveFileDialog()
        Dim format As ImageFormat
        ' The order of these five entries must match the cases in GetImageFormat, or the saved
        ' format will not match the chosen entry.
        saveFD.Filter = "BMP (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|PNG (*.png)|*.png|TIFF (*.tiff)|*.tiff|EMF (*.emf)|*.emf"
        saveFD.DefaultExt = ""
        saveFD.FileName = ""
        saveFD.OverwritePrompt = True
        saveFD.CheckPathExists = True
        saveFD.RestoreDirectory = False
        saveFD.ValidateNames = True

        If saveFD.ShowDialog(Me) = DialogResult.OK Then
            ' If the chart is hidden, a confirmed dialog writes nothing and shows no message.
            If PomGantt1.Visible Then
                ' The format comes only from the chosen filter entry, not from the typed name:
                ' picking PNG and typing plan.jpg writes PNG data to plan.jpg.
                format = GetImageFormat(saveFD.FilterIndex)
                ' The stored resolution values are overwritten from LevelCount and SlotCount
                ' before every save, then passed on to SaveImage.
                Geometry.UiDefaults.ImageResolutionX = Geometry.UiDefaults.LevelCount
                Geometry.UiDefaults.ImageResolutionY = Geometry.UiDefaults.SlotCount
                PomGantt1.SaveImage(saveFD.FileName, Geometry.UiDefaults.ImageResolutionX, Geometry.UiDefaults.ImageResolutionY, format)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each of the seven chart fonts is replaced by a new Font two units larger, since a Font's
    ''' size cannot be changed in place, and the chart then redraws. A 12-point font becomes 14
    ''' points.
    ''' </summary>
    Private Sub IncreaseFontSizes(sender As Object, e As EventArgs) Handles ZeichenVergrößernToolStripMenuItem.Click
        Dim size As Single
        Dim loadLabelFont, labelFont, tickFont, labelFontY, captionFontX, captionFontY, operationFont As Font

        loadLabelFont = PomGantt1.Defaults.Resource.LoadLabelFont
        size = loadLabelFont.Size
        size += 2.0F
        ' The unit is passed, so the new font keeps it. For example, a 10-pixel font becomes a
        ' 12-pixel font.
        PomGantt1.Defaults.Resource.LoadLabelFont = New Font(loadLabelFont.Name, size, loadLabelFont.Style, loadLabelFont.Unit)
        loadLabelFont = Nothing

        labelFont = PomGantt1.Defaults.Resource.LabelFont
        size = labelFont.Size
        size += 2.0F
        PomGantt1.Defaults.Resource.LabelFont = New Font(labelFont.Name, size, labelFont.Style, labelFont.Unit)
        labelFont = Nothing

        tickFont = PomGantt1.Defaults.Chart.MajorTickStep.LabelFont
        size = tickFont.Size
        size += 2.0F
        PomGantt1.Defaults.Chart.MajorTickStep.LabelFont = New Font(tickFont.Name, size, tickFont.Style, tickFont.Unit)
        tickFont = Nothing

        labelFontY = PomGantt1.Defaults.Chart.LabelFontY
        size = labelFontY.Size
        size += 2.0F
        PomGantt1.Defaults.Chart.LabelFontY = New Font(labelFontY.Name, size, labelFontY.Style, labelFontY.Unit)
        labelFontY = Nothing

        captionFontX = PomGantt1.Defaults.Chart.CaptionFontX
        size = captionFontX.Size
        size += 2.0F
        PomGantt1.Defaults.Chart.CaptionFontX = New Font(captionFontX.Name, size, captionFontX.Style, captionFontX.Unit)
        captionFontX = Nothing

        captionFontY = PomGantt1.Defaults.Chart.CaptionFontY
        size = captionFontY.Size
        size += 2.0F
        PomGantt1.Defaults.Chart.CaptionFontY = New Font(captionFontY.Name, size, captionFontY.Style, captionFontY.Unit)
        captionFontY = Nothing

        operationFont = PomGantt1.Defaults.Operation.CaptionFont
        size = operationFont.Size
        size += 2.0F
        PomGantt1.Defaults.Operation.CaptionFont = New Font(operationFont.Name, size, operationFont.Style, operationFont.Unit)
        operationFont = Nothing

        ' Refresh redraws at once, so the new fonts show without waiting for the next paint.
        PomGantt1.Refresh()
    End Sub
    ''' <summary>
    ''' Works like IncreaseFontSizes but steps down by one point. One increase followed by one
    ''' decrease therefore leaves a 12-point font at 13 points.
    ''' </summary>
    Private Sub DecreaseFontSizes(sender As Object, e As EventArgs) Handles ZeichenVerkleinernToolStripMenuItem.Click
        Dim size As Single
        Dim loadLabelFont, labelFont, tickFont, labelFontY, captionFontX, captionFontY, operationFont As Font

        loadLabelFont = PomGantt1.Defaults.Resource.LoadLabelFont
        ' SizeInPoints is used and no unit is passed, so each font becomes point-based and drops
        ' by exactly 1 point. A font at 1 point or less keeps its size, since the Font constructor
        ' rejects a size of 0 with ArgumentException.
        size = loadLabelFont.SizeInPoints
        If size > 1 Then size -= 1
        PomGantt1.Defaults.Resource.LoadLabelFont = New Font(loadLabelFont.Name, size, loadLabelFont.Style)
        loadLabelFont = Nothing

        labelFont = PomGantt1.Defaults.Resource.LabelFont
        size = labelFont.SizeInPoints
        If size > 1 Then size -= 1
        PomGantt1.Defaults.Resource.LabelFont = New Font(labelFont.Name, size, labelFont.Style)
        labelFont = Nothing

        tickFont = PomGantt1.Defaults.Chart.MajorTickStep.LabelFont
        size = tickFont.SizeInPoints
        If size > 1 Then size -= 1
        PomGantt1.Defaults.Chart.MajorTickStep.LabelFont = New Font(tickFont.Name, size, tickFont.Style)
        tickFont = Nothing

        labelFontY = PomGantt1.Defaults.Chart.LabelFontY
        size = labelFontY.SizeInPoints
        If size > 1 Then size -= 1
        PomGantt1.Defaults.Chart.LabelFontY = New Font(labelFontY.Name, size, labelFontY.Style)
        labelFontY = Nothing

        captionFontX = PomGantt1.Defaults.Chart.CaptionFontX
        size = captionFontX.SizeInPoints
        If size > 1 Then size -= 1
        PomGantt1.Defaults.Chart.CaptionFontX = New Font(captionFontX.Name, size, captionFontX.Style)
        captionFontX = Nothing

        captionFontY = PomGantt1.Defaults.Chart.CaptionFontY
        size = captionFontY.SizeInPoints
        If size > 1 Then size -= 1
        PomGantt1.Defaults.Chart.CaptionFontY = New Font(captionFontY.Name, size, captionFontY.Style)
        captionFontY = Nothing

        operationFont = PomGantt1.Defaults.Operation.CaptionFont
        size = operationFont.SizeInPoints
        If size > 1 Then size -= 1
        PomGantt1.Defaults.Operation.CaptionFont = New Font(operationFont.Name, size, operationFont.Style)
        operationFont = Nothing

        PomGantt1.Refresh()
    End Sub
    ''' <summary>
    ''' All five rule buttons call ApplySequencingRule with no argument, so nothing in these
    ''' handlers tells it which button was clicked.
    ''' </summary>
    Private Sub OnKozClick(sender As Object, e As EventArgs) Handles radKOZ.Click
        ApplySequencingRule()
    End Sub
#End Region

    Private Sub OnLieferterminClick(sender As Object, e As EventArgs) Handles radLiefertermin.Click
        ApplySequencingRule()
    End Sub

    Private Sub OnHodgsonClick(sender As Object, e As EventArgs) Handles radHodgson.Click
        ApplySequencingRule()
    End Sub

    Private Sub OnAuftragsIndexClick(sender As Object, e As EventArgs) Handles radAuftragsIndex.Click
        ApplySequencingRule()
    End Sub

    Private Sub OnLozClick(sender As Object, e As EventArgs) Handles radLOZ.Click
        ApplySequencingRule()
    End Sub

    ''' <summary>
    ''' The dialog starts at the current file when one is known. Cancel leaves everything unchanged,
    ''' and SaveXMLFile is called only on OK.
    ''' </summary>
    Private Sub SaveXmlWithDialog(sender As Object, e As EventArgs) Handles SpeichernToolStripMenuItem.Click

        Dim tempSpeichern As New SaveFileDialog
        tempSpeichern.DefaultExt = ""
        tempSpeichern.Title = "Ablauf speichern"
        tempSpeichern.Filter = PMTH.FilterStr.PMTPOM
        If _currentFilePath = "" Then
            tempSpeichern.FileName = ""
        Else
            tempSpeichern.FileName = _currentFilePath
        End If

        If tempSpeichern.ShowDialog(Me) = DialogResult.OK Then
            SaveXMLFile(tempSpeichern.FileName)
        End If

    End Sub

End Class

End Namespace
