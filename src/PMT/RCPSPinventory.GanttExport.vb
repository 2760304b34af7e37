' Gives the form's Gantt views their output paths: printing an SVG file through an off-screen
' WebBrowser, copying or saving the chart of the selected tab or visible control as an image,
' exporting a report, and growing or shrinking seven ScheduleChart default fonts. Printing happens
' in two steps: DruckenSVG only starts loading the file, and the DocumentCompleted handler later
' opens the dialogs and disposes the browser. The export and save handlers set up their
' SaveFileDialog the same way, and its FilterIndex is passed to GetImageFormat. _isDirty is set by
' the print handler and cleared by the export handler.
Namespace PMT
    Partial Public Class RCPSPinventory
        Inherits Form


        ''' <summary>
        ''' Datei must be an absolute path or file URI, since New Uri throws UriFormatException on a
        ''' relative string. The browser is never placed on a form and lives only until
        ''' OnSvgDocumentCompleted disposes it.
        ''' </summary>
        Public Sub DruckenSVG(Datei As String)
            Dim Brows As New WebBrowser

            ' Printing waits for this event because the page can only be printed once the document
            ' has loaded.
            AddHandler Brows.DocumentCompleted, AddressOf OnSvgDocumentCompleted
            Brows.Url = New Uri(Datei)
        End Sub
        ''' <summary>
        ''' sender is the browser created in DruckenSVG. Page setup runs before the print dialog so
        ''' its settings are in place when printing starts, and Dispose comes last because both
        ''' dialogs still need the browser.
        ''' </summary>
        Private Sub OnSvgDocumentCompleted(ByVal sender As Object, ByVal e As Windows.Forms.WebBrowserDocumentCompletedEventArgs)
            DirectCast(sender, WebBrowser).ShowPageSetupDialog()
            DirectCast(sender, WebBrowser).ShowPrintDialog()
            DirectCast(sender, WebBrowser).Dispose()
        End Sub
        Private Sub OnPrintGanttClick(sender As Object, e As EventArgs)
            ' Plain concatenation with a leading backslash gives Ressource.png in the current
            ' user's Desktop folder, so every click reuses that one file name.
            Dim PfadDesktop = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\Ressource.png"
            ExportReport(PfadDesktop)
            ' _isDirty is set after the export here, while OnExportImageClick clears it.
            _isDirty = True
        End Sub
        Private Sub OnSaveGanttClick(sender As Object, e As EventArgs)
            POMGanttSpeichern()
        End Sub
        Private Sub OnCopyGanttClick(sender As Object, e As EventArgs)
            POMGanttKopieren()
        End Sub
        ''' <summary>
        ''' Copies only on tab index 3 (ScheduleChart) or 4 (ResourceStatus). On any other tab
        ''' nothing happens, and the two checks cannot both match since SelectedIndex holds one
        ''' value.
        ''' </summary>
        Public Sub POMGanttKopieren()

            If TabControl1.SelectedIndex = 3 Then
                ScheduleChart.CopyToClipboard()
            End If

            If TabControl1.SelectedIndex = 4 Then
                ResourceStatus.CopyToClipboard()
            End If
        End Sub
        Private Sub OnExportImageClick(sender As Object, e As EventArgs)
            Dim DateiPfad As New SaveFileDialog
            Dim Datei As String
            ' _isDirty is cleared before the dialog is shown, so it stays False even when the user
            ' cancels.
            _isDirty = False
            ' The three filter entries give FilterIndex 1 for PNG, 2 for SVG and 3 for all files,
            ' since FilterIndex is 1-based.
            DateiPfad.Filter = ("PNG (*.png)|*.png|SVG (*.svg)|*.svg|Alle Dateien (*.*)| *.*")
            DateiPfad.DefaultExt = "png"
            DateiPfad.FileName = "Ressource"
            DateiPfad.OverwritePrompt = True
            DateiPfad.CheckPathExists = True
            DateiPfad.RestoreDirectory = False
            DateiPfad.ValidateNames = True

            'wenn der Dialog mit OK beendet wurde

            If DateiPfad.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                Datei = DateiPfad.FileName

                ' Export happens only while ScheduleChart is visible; otherwise confirming the
                ' dialog produces no output.
                If ScheduleChart.Visible Then
                    GetImageFormat(DateiPfad.FilterIndex)
                    ExportReport(Datei)
                End If
            End If

        End Sub
        ''' <summary>
        ''' Delegates to POMsaveImageAs, giving OnSaveGanttClick and outside callers one public
        ''' entry point.
        ''' </summary>
        Public Sub POMGanttSpeichern()

            POMsaveImageAs()

        End Sub
        Public Sub POMsaveImageAs()

            Dim DateiPfad As New SaveFileDialog
            Dim bf As System.Drawing.Imaging.ImageFormat
            Dim bf1 As System.Drawing.Imaging.ImageFormat
            DateiPfad.Filter = ("PNG (*.png)|*.png|SVG (*.svg)|*.svg|Alle Dateien (*.*)| *.*")
            DateiPfad.DefaultExt = "png"
            DateiPfad.FileName = "Gantt"
            DateiPfad.OverwritePrompt = True
            DateiPfad.CheckPathExists = True
            DateiPfad.RestoreDirectory = False
            DateiPfad.ValidateNames = True
            ' Each visible control is saved in the format picked from FilterIndex, e.g. index 2
            ' selects the SVG entry. If both controls are visible, both write to the same chosen
            ' path and ResourceStatus runs last.
            If DateiPfad.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If ScheduleChart.Visible Then
                    bf = GetImageFormat(DateiPfad.FilterIndex)
                    ' Both controls receive Geometry.UiDefaults.LevelCount and SlotCount as
                    ' SaveImage's second and third arguments, so their images share those values.
                    ScheduleChart.SaveImage(DateiPfad.FileName, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount, bf)
                End If

                If ResourceStatus.Visible Then
                    bf1 = GetImageFormat(DateiPfad.FilterIndex)
                    ResourceStatus.SaveImage(DateiPfad.FileName, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount, bf1)
                End If
            End If

        End Sub

        Private Sub OnIncreaseFontClick(sender As Object, e As EventArgs)
            Dim BeschriftungGroeße As Single
            Dim loadLabelFont, resourceLabelFont, tickLabelFont, labelFontY, captionFontX, captionFontY, operationCaptionFont As Font

            ' Each of the seven default fonts is replaced by a new Font two units larger with name
            ' and style kept, e.g. a 9-point caption becomes 11 points and a 12-pixel label 14
            ' pixels. There is no upper bound.
            loadLabelFont = ScheduleChart.Defaults.Resource.LoadLabelFont
            ' Size is in the font's own unit, and every font is rebuilt in that unit.
            BeschriftungGroeße = loadLabelFont.Size
            BeschriftungGroeße += 2
            ScheduleChart.Defaults.Resource.LoadLabelFont = New Font(loadLabelFont.Name, BeschriftungGroeße, loadLabelFont.Style, loadLabelFont.Unit)
            ' Setting the local to Nothing only drops this reference; the replaced Font is not
            ' disposed here.
            loadLabelFont = Nothing

            resourceLabelFont = ScheduleChart.Defaults.Resource.LabelFont
            BeschriftungGroeße = resourceLabelFont.Size
            BeschriftungGroeße += 2
            ScheduleChart.Defaults.Resource.LabelFont = New Font(resourceLabelFont.Name, BeschriftungGroeße, resourceLabelFont.Style, resourceLabelFont.Unit)
            resourceLabelFont = Nothing

            tickLabelFont = ScheduleChart.Defaults.Chart.MajorTickStep.LabelFont
            BeschriftungGroeße = tickLabelFont.Size
            BeschriftungGroeße += 2
            ' The original unit is kept, so the +2 is in that unit.
            ScheduleChart.Defaults.Chart.MajorTickStep.LabelFont = New Font(tickLabelFont.Name, BeschriftungGroeße, tickLabelFont.Style, tickLabelFont.Unit)
            tickLabelFont = Nothing

            labelFontY = ScheduleChart.Defaults.Chart.LabelFontY
            BeschriftungGroeße = labelFontY.Size
            BeschriftungGroeße += 2
            ScheduleChart.Defaults.Chart.LabelFontY = New Font(labelFontY.Name, BeschriftungGroeße, labelFontY.Style, labelFontY.Unit)
            labelFontY = Nothing

            captionFontX = ScheduleChart.Defaults.Chart.CaptionFontX
            BeschriftungGroeße = captionFontX.Size
            BeschriftungGroeße += 2
            ScheduleChart.Defaults.Chart.CaptionFontX = New Font(captionFontX.Name, BeschriftungGroeße, captionFontX.Style, captionFontX.Unit)
            captionFontX = Nothing

            captionFontY = ScheduleChart.Defaults.Chart.CaptionFontY
            BeschriftungGroeße = captionFontY.Size
            BeschriftungGroeße += 2
            ScheduleChart.Defaults.Chart.CaptionFontY = New Font(captionFontY.Name, BeschriftungGroeße, captionFontY.Style, captionFontY.Unit)
            captionFontY = Nothing

            operationCaptionFont = ScheduleChart.Defaults.Operation.CaptionFont
            BeschriftungGroeße = operationCaptionFont.Size
            BeschriftungGroeße += 2
            ScheduleChart.Defaults.Operation.CaptionFont = New Font(operationCaptionFont.Name, BeschriftungGroeße, operationCaptionFont.Style, operationCaptionFont.Unit)
            operationCaptionFont = Nothing

            ' One Refresh after all seven assignments repaints the chart once with the new
            ' defaults.
            ScheduleChart.Refresh()
        End Sub
        Private Sub OnDecreaseFontClick(sender As Object, e As EventArgs)
            Dim BeschriftungGroeße As Single
            Dim loadLabelFont, resourceLabelFont, tickLabelFont, labelFontY, captionFontX, captionFontY, operationCaptionFont As Font

            ' Unlike the increase handler, sizes are read in points and rebuilt with the
            ' three-argument Font constructor, which uses GraphicsUnit.Point. A non-point font is
            ' therefore converted: a 16-pixel font at 96 DPI reads as 12 points and becomes 11
            ' points. The step is 1 here against 2 on increase, so a 10-point font goes to 12 and
            ' then back only to 11.
            loadLabelFont = ScheduleChart.Defaults.Resource.LoadLabelFont
            BeschriftungGroeße = loadLabelFont.SizeInPoints
            ' The check comes before the subtraction, so 1.5 points becomes 0.5 points, which then
            ' stays at 0.5 on later clicks.
            If BeschriftungGroeße > 1 Then BeschriftungGroeße -= 1
            ScheduleChart.Defaults.Resource.LoadLabelFont = New Font(loadLabelFont.Name, BeschriftungGroeße, loadLabelFont.Style)
            loadLabelFont = Nothing

            resourceLabelFont = ScheduleChart.Defaults.Resource.LabelFont
            BeschriftungGroeße = resourceLabelFont.SizeInPoints
            If BeschriftungGroeße > 1 Then BeschriftungGroeße -= 1
            ScheduleChart.Defaults.Resource.LabelFont = New Font(resourceLabelFont.Name, BeschriftungGroeße, resourceLabelFont.Style)
            resourceLabelFont = Nothing

            tickLabelFont = ScheduleChart.Defaults.Chart.MajorTickStep.LabelFont
            BeschriftungGroeße = tickLabelFont.SizeInPoints
            If BeschriftungGroeße > 1 Then BeschriftungGroeße -= 1
            ScheduleChart.Defaults.Chart.MajorTickStep.LabelFont = New Font(tickLabelFont.Name, BeschriftungGroeße, tickLabelFont.Style)
            tickLabelFont = Nothing

            labelFontY = ScheduleChart.Defaults.Chart.LabelFontY
            BeschriftungGroeße = labelFontY.SizeInPoints
            If BeschriftungGroeße > 1 Then BeschriftungGroeße -= 1
            ScheduleChart.Defaults.Chart.LabelFontY = New Font(labelFontY.Name, BeschriftungGroeße, labelFontY.Style)
            labelFontY = Nothing

            captionFontX = ScheduleChart.Defaults.Chart.CaptionFontX
            BeschriftungGroeße = captionFontX.SizeInPoints
            If BeschriftungGroeße > 1 Then BeschriftungGroeße -= 1
            ScheduleChart.Defaults.Chart.CaptionFontX = New Font(captionFontX.Name, BeschriftungGroeße, captionFontX.Style)
            captionFontX = Nothing

            captionFontY = ScheduleChart.Defaults.Chart.CaptionFontY
            BeschriftungGroeße = captionFontY.SizeInPoints
            If BeschriftungGroeße > 1 Then BeschriftungGroeße -= 1
            ScheduleChart.Defaults.Chart.CaptionFontY = New Font(captionFontY.Name, BeschriftungGroeße, captionFontY.Style)
            captionFontY = Nothing

            operationCaptionFont = ScheduleChart.Defaults.Operation.CaptionFont
            BeschriftungGroeße = operationCaptionFont.SizeInPoints
            ' A font at 1 point or less keeps its size, since the Font constructor throws
            ' ArgumentException for a size of 0 or less.
            If BeschriftungGroeße > 1 Then BeschriftungGroeße -= 1
            ScheduleChart.Defaults.Operation.CaptionFont = New Font(operationCaptionFont.Name, BeschriftungGroeße, operationCaptionFont.Style)
            operationCaptionFont = Nothing

            ' Repaints once after all seven fonts have shrunk.
            ScheduleChart.Refresh()
        End Sub

    End Class
End Namespace
