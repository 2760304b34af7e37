' Printing, PNG export and font-size controls for the Gantt form. An SVG file is printed by
' loading it into a WebBrowser whose DocumentCompleted handler opens the page setup and print
' dialogs and then disposes it, so printing happens after DruckenSVG has already returned. The
' image export and both font handlers work on the shared MYgantt chart and its Defaults settings.
' The font handlers replace the same seven fonts and then redraw the chart once. Increase and
' decrease are not mirror images: one adds 2 in each font's own unit, the other subtracts 1 point
' and rebuilds the font in points.
Namespace PMT
Partial Public Class GanttForm
    Inherits Form

    Public Sub DruckenSVG(Datei As String)

        ' The browser is not placed on any form here; it only loads the document, and the
        ' completion handler is where it is disposed.
        Dim Arbeitsfil As New WebBrowser()
        AddHandler Arbeitsfil.DocumentCompleted, AddressOf OnSvgDocumentCompleted

        ' New Uri turns an absolute file path such as C:\plans\chart.svg into a file URI, while a
        ' relative path throws UriFormatException before any loading starts; setting Url begins
        ' navigation and DocumentCompleted fires later.
        Arbeitsfil.Url = New Uri(Datei)

    End Sub

    Private Sub OnSvgDocumentCompleted(ByVal sender As Object, ByVal e As WebBrowserDocumentCompletedEventArgs)

        Dim rs As WebBrowserReadyState

        Try
            ' Page setup is shown before the ready-state check, so the user sees it even when the
            ' state is not Complete.
            CType(sender, WebBrowser).ShowPageSetupDialog()

            rs = CType(sender, WebBrowser).ReadyState

            ' Only in the Complete state is the print dialog opened and the browser disposed.
            If rs.Equals(WebBrowserReadyState.Complete) Then

                CType(sender, WebBrowser).ShowPrintDialog()

                CType(sender, WebBrowser).Dispose()
            End If
        Catch ex As Exception
            ' A failure in either dialog is reported to the user and the browser is released.
            MsgBox("Error_unexpected error: " & ex.Message)
            CType(sender, WebBrowser).Dispose()
        End Try

    End Sub

    Private Sub OnSaveAsLatexClicked(sender As Object, e As EventArgs)

        ' Forwards the click to SaveAsLatex; the sender and event arguments are not used.
        SaveAsLatex()

    End Sub

    Public Sub POMsaveImageAs()
        Dim dialog As New SaveFileDialog()
        Dim immt As Imaging.ImageFormat

        ' There is only one filter entry, so FilterIndex is 1 whenever the user confirms.
        dialog.Filter = "Portable network graphic (*.png)|*.png"
        ' With the default AddExtension setting, the dialog appends .PNG when the typed name has
        ' no extension.
        dialog.DefaultExt = "PNG"
        dialog.FileName = ""
        dialog.OverwritePrompt = True
        dialog.CheckPathExists = True
        dialog.RestoreDirectory = False
        dialog.ValidateNames = True

        If dialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            ' If the chart is hidden, the chosen file name is dropped and nothing is written, with
            ' no message to the user.
            If MYgantt.Visible Then

                immt = ChooseImageFormat(dialog.FilterIndex)

                ' The image size comes from LevelCount and SlotCount and is stored back into the
                ' shared UiDefaults, so these values stay set after the export.
                Geometry.UiDefaults.ImageWidth = Geometry.UiDefaults.LevelCount
                Geometry.UiDefaults.ImageHeight = Geometry.UiDefaults.SlotCount

                MYgantt.SaveChartImageSized(dialog.FileName, Geometry.UiDefaults.ImageWidth, Geometry.UiDefaults.ImageHeight, immt)

            End If

        End If

    End Sub

    Private Sub IncreaseFontSizes(sender As Object, e As EventArgs)

        Dim groesse As Single
        Dim loadFont As Font
        Dim resourceFont As Font
        Dim axisFont As Font
        Dim labelFontY As Font
        Dim captionFontX As Font
        Dim captionFontY As Font
        Dim operationFont As Font

        ' Each of the seven fonts goes through the same read, enlarge and replace steps; a new
        ' Font is built because an existing Font's size cannot be changed.
        loadFont = MYgantt.Defaults.ResourceSettings.LoadLabelFont
        groesse = loadFont.Size
        ' Adds 2 in the font's own unit, for example 10 pt to 12 pt. These two fonts are rebuilt
        ' in that unit too.
        groesse += 2.0F
        MYgantt.Defaults.ResourceSettings.LoadLabelFont = New Font(loadFont.Name, groesse, loadFont.Style, loadFont.Unit)
        loadFont = Nothing

        resourceFont = MYgantt.Defaults.ResourceSettings.ResourceLabelFont
        groesse = resourceFont.Size
        groesse += 2.0F
        MYgantt.Defaults.ResourceSettings.ResourceLabelFont = New Font(resourceFont.Name, groesse, resourceFont.Style, resourceFont.Unit)
        resourceFont = Nothing

        axisFont = MYgantt.Defaults.ChartSettings.MajorTickStep.LabelFont
        groesse = axisFont.Size
        groesse += 2.0F
        MYgantt.Defaults.ChartSettings.MajorTickStep.LabelFont = New Font(axisFont.Name, groesse, axisFont.Style, axisFont.Unit)
        axisFont = Nothing

        labelFontY = MYgantt.Defaults.ChartSettings.LabelFontY
        groesse = labelFontY.Size
        groesse += 2.0F
        MYgantt.Defaults.ChartSettings.LabelFontY = New Font(labelFontY.Name, groesse, labelFontY.Style, labelFontY.Unit)
        labelFontY = Nothing

        captionFontX = MYgantt.Defaults.ChartSettings.CaptionFontX
        groesse = captionFontX.Size
        groesse += 2.0F
        MYgantt.Defaults.ChartSettings.CaptionFontX = New Font(captionFontX.Name, groesse, captionFontX.Style, captionFontX.Unit)
        captionFontX = Nothing

        captionFontY = MYgantt.Defaults.ChartSettings.CaptionFontY
        groesse = captionFontY.Size
        groesse += 2.0F
        MYgantt.Defaults.ChartSettings.CaptionFontY = New Font(captionFontY.Name, groesse, captionFontY.Style, captionFontY.Unit)
        captionFontY = Nothing

        operationFont = MYgantt.Defaults.OperationSettings.CaptionFont
        groesse = operationFont.Size
        groesse += 2.0F
        MYgantt.Defaults.OperationSettings.CaptionFont = New Font(operationFont.Name, groesse, operationFont.Style, operationFont.Unit)
        operationFont = Nothing

        ' One Refresh after all seven replacements redraws the chart once with the new fonts.
        MYgantt.Refresh()

    End Sub

    ''' <summary>
    ''' Steps the same seven fonts down by 1 rather than 2, so an increase followed by a decrease
    ''' takes a 10 pt font to 12 pt and then to 11 pt.
    ''' </summary>
    Private Sub DecreaseFontSizes(sender As Object, e As EventArgs)

        Dim groesse As Single
        Dim loadFont As Font
        Dim resourceFont As Font
        Dim axisFont As Font
        Dim labelFontY As Font
        Dim captionFontX As Font
        Dim captionFontY As Font
        Dim operationFont As Font

        loadFont = MYgantt.Defaults.ResourceSettings.LoadLabelFont
        ' SizeInPoints converts from the font's unit, and the three-argument constructor builds
        ' the font in points. A 16 px font at 96 dpi therefore reads as 12 and becomes an 11 pt
        ' font.
        groesse = loadFont.SizeInPoints
        ' A font at 1 point or less keeps its size, since the Font constructor throws
        ' ArgumentException for a size of 0 or less.
        If groesse > 1 Then groesse -= 1
        ' A 1.5 pt font becomes 0.5 pt here and stays at 0.5 on later clicks, because that size is
        ' not above 1.
        MYgantt.Defaults.ResourceSettings.LoadLabelFont = New Font(loadFont.Name, groesse, loadFont.Style)
        loadFont = Nothing

        resourceFont = MYgantt.Defaults.ResourceSettings.ResourceLabelFont
        groesse = resourceFont.SizeInPoints
        If groesse > 1 Then groesse -= 1
        MYgantt.Defaults.ResourceSettings.ResourceLabelFont = New Font(resourceFont.Name, groesse, resourceFont.Style)
        resourceFont = Nothing

        axisFont = MYgantt.Defaults.ChartSettings.MajorTickStep.LabelFont
        groesse = axisFont.SizeInPoints
        If groesse > 1 Then groesse -= 1
        MYgantt.Defaults.ChartSettings.MajorTickStep.LabelFont = New Font(axisFont.Name, groesse, axisFont.Style)
        axisFont = Nothing

        labelFontY = MYgantt.Defaults.ChartSettings.LabelFontY
        groesse = labelFontY.SizeInPoints
        If groesse > 1 Then groesse -= 1
        MYgantt.Defaults.ChartSettings.LabelFontY = New Font(labelFontY.Name, groesse, labelFontY.Style)
        labelFontY = Nothing

        captionFontX = MYgantt.Defaults.ChartSettings.CaptionFontX
        groesse = captionFontX.SizeInPoints
        If groesse > 1 Then groesse -= 1
        MYgantt.Defaults.ChartSettings.CaptionFontX = New Font(captionFontX.Name, groesse, captionFontX.Style)
        captionFontX = Nothing

        captionFontY = MYgantt.Defaults.ChartSettings.CaptionFontY
        groesse = captionFontY.SizeInPoints
        If groesse > 1 Then groesse -= 1
        MYgantt.Defaults.ChartSettings.CaptionFontY = New Font(captionFontY.Name, groesse, captionFontY.Style)
        captionFontY = Nothing

        operationFont = MYgantt.Defaults.OperationSettings.CaptionFont
        groesse = operationFont.SizeInPoints
        If groesse > 1 Then groesse -= 1
        MYgantt.Defaults.OperationSettings.CaptionFont = New Font(operationFont.Name, groesse, operationFont.Style)
        operationFont = Nothing

        ' As in IncreaseFontSizes, a single Refresh redraws the chart once after all seven fonts
        ' have been replaced.
        MYgantt.Refresh()

    End Sub

End Class
End Namespace
