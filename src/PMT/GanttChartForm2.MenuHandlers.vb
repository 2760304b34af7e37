' Handles the Gantt chart form's menu and input events: saving the chart as an image, growing or
' shrinking seven default fonts, taking row and column counts from two text boxes, writing AMPL
' and GAMS files, reading GAMS results, starting an online optimization and closing the form. Both
' font handlers read each font from the chart control's Defaults, build a replacement Font and
' store it back, then refresh the chart once at the end. The count handlers clamp the entered
' value into a fixed range and rebuild the chart and grid only when the value was already in
' range.
Namespace PMT
Partial Public Class GanttChartForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks for a target file and writes the Gantt chart to it as an image; nothing is written if
    ''' the dialog is cancelled or the chart control is hidden. The dialog warns before overwriting,
    ''' requires an existing folder and valid names, and leaves RestoreDirectory off, so the
    ''' process's current directory can follow the chosen folder.
    ''' </summary>
    Public Sub POMsaveImageAs()
        Dim fmf As SaveFileDialog
        Dim format As System.Drawing.Imaging.ImageFormat
        fmf = New SaveFileDialog()
        ' The filter, default extension and suggested file name come from lookup values. The image
        ' format is picked later from the selected filter index, not from the extension typed into
        ' the name.
        SetFileDialogFilter(fmf, ResolveLookupValue(24948))
        SetFileDialogDefaultExt(fmf, ResolveLookupValue(2622))
        SetDialogFileName(fmf, ResolveLookupValue(2632))
        SetSaveDialogOverwritePrompt(fmf, True)
        SetFileDialogCheckPathExists(fmf, True)
        SetFileDialogRestoreDirectory(fmf, False)
        SetFileDialogValidateNames(fmf, True)
        If ShowCommonDialog(fmf, Me) = Windows.Forms.DialogResult.OK Then
            If GetControlVisible(GetGanttControl(Me)) Then
                format = GetImageFormat(GetFileDialogFilterIndex(fmf))
                Dim gantt As Object = GetGanttControl(Me)
                ' The export size is stored in the shared UiDefaults before saving, so any later
                ' reader of ExportWidth and ExportHeight sees the size used by the last export.
                Geometry.UiDefaults.ExportWidth = Geometry.UiDefaults.LevelCount
                Geometry.UiDefaults.ExportHeight = Geometry.UiDefaults.SlotCount
                SaveGanttImage(gantt, GetFileDialogFileName(fmf), Geometry.UiDefaults.ExportWidth, Geometry.UiDefaults.ExportHeight, format)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Grows each of the seven default fonts by 2 in its own unit: a 10-point font becomes 12
    ''' points and a 16-pixel font becomes 18 pixels. There is no upper limit, so repeated clicks
    ''' keep growing the fonts.
    ''' </summary>
    Private Sub EnlargeFontDefaults(sender As Object, e As EventArgs) Handles _zoomInMenuItem.Click
        Dim size As Single
        Dim resourceLoadFont As System.Drawing.Font
        Dim resourceFont As System.Drawing.Font
        Dim tickFont As System.Drawing.Font
        Dim labelFontY As System.Drawing.Font
        Dim captionFontX As System.Drawing.Font
        Dim captionFontY As System.Drawing.Font
        Dim operationFont As System.Drawing.Font

        resourceLoadFont = CType(GetResourceLoadLabelFont(GetSettingsResource(DirectCast(GetGanttControl(Me), POMGantt).Defaults)), System.Drawing.Font)
        size = GetFontSize(resourceLoadFont)
        size += 2
        ' The source font's unit is passed here, so the new font keeps that unit and grows by 2
        ' in it.
        SetResourceLoadLabelFont(GetSettingsResource(DirectCast(GetGanttControl(Me), POMGantt).Defaults), New System.Drawing.Font(CStr(GetFontName(resourceLoadFont)), size, GetFontStyle(resourceLoadFont), GetFontUnit(resourceLoadFont)))
        ' Font objects cannot be resized in place, so each setting gets a new Font. Clearing the
        ' local only drops this method's reference to the old one.
        resourceLoadFont = Nothing

        resourceFont = CType(GetResourceLabelFont(GetSettingsResource(DirectCast(GetGanttControl(Me), POMGantt).Defaults)), System.Drawing.Font)
        size = GetFontSize(resourceFont)
        size += 2
        SetResourceLabelFont(GetSettingsResource(DirectCast(GetGanttControl(Me), POMGantt).Defaults), New System.Drawing.Font(CStr(GetFontName(resourceFont)), size, GetFontStyle(resourceFont), GetFontUnit(resourceFont)))
        resourceFont = Nothing

        tickFont = CType(GetTickStepLabelFont(GetChartMajorTickStep(GetGanttChart(DirectCast(GetGanttControl(Me), POMGantt).Defaults))), System.Drawing.Font)
        size = GetFontSize(tickFont)
        size += 2
        ' The chart fonts keep their original unit when enlarged, like the two resource fonts
        ' above.
        SetTickStepLabelFont(GetChartMajorTickStep(GetGanttChart(DirectCast(GetGanttControl(Me), POMGantt).Defaults)), New System.Drawing.Font(CStr(GetFontName(tickFont)), size, GetFontStyle(tickFont), GetFontUnit(tickFont)))
        tickFont = Nothing

        labelFontY = CType(GetChartLabelFontY(GetGanttChart(DirectCast(GetGanttControl(Me), POMGantt).Defaults)), System.Drawing.Font)
        size = GetFontSize(labelFontY)
        size += 2
        SetChartLabelFontY(GetGanttChart(DirectCast(GetGanttControl(Me), POMGantt).Defaults), New System.Drawing.Font(CStr(GetFontName(labelFontY)), size, GetFontStyle(labelFontY), GetFontUnit(labelFontY)))
        labelFontY = Nothing

        captionFontX = CType(GetChartCaptionFontX(GetGanttChart(DirectCast(GetGanttControl(Me), POMGantt).Defaults)), System.Drawing.Font)
        size = GetFontSize(captionFontX)
        size += 2
        SetChartCaptionFontX(GetGanttChart(DirectCast(GetGanttControl(Me), POMGantt).Defaults), New System.Drawing.Font(CStr(GetFontName(captionFontX)), size, GetFontStyle(captionFontX), GetFontUnit(captionFontX)))
        captionFontX = Nothing

        captionFontY = CType(GetChartCaptionFontY(GetGanttChart(DirectCast(GetGanttControl(Me), POMGantt).Defaults)), System.Drawing.Font)
        size = GetFontSize(captionFontY)
        size += 2
        SetChartCaptionFontY(GetGanttChart(DirectCast(GetGanttControl(Me), POMGantt).Defaults), New System.Drawing.Font(CStr(GetFontName(captionFontY)), size, GetFontStyle(captionFontY), GetFontUnit(captionFontY)))
        captionFontY = Nothing

        operationFont = CType(GetOperationCaptionFont(GetGanttOperation(DirectCast(GetGanttControl(Me), POMGantt).Defaults)), System.Drawing.Font)
        size = GetFontSize(operationFont)
        size += 2
        SetOperationCaptionFont(GetGanttOperation(DirectCast(GetGanttControl(Me), POMGantt).Defaults), New System.Drawing.Font(CStr(GetFontName(operationFont)), size, GetFontStyle(operationFont), GetFontUnit(operationFont)))
        operationFont = Nothing

        ' A single refresh after all seven replacements redraws the chart with the new defaults.
        RefreshGantt(GetGanttControl(Me))
    End Sub

    ''' <summary>
    ''' Shrinks each font by 1 point. Unlike enlarging, the size is read in points and the new Font
    ''' is built without a unit argument, which yields a point-based font. A pixel-sized font
    ''' therefore comes back as a point font one below its size in points.
    ''' </summary>
    Private Sub ShrinkFontDefaults(sender As Object, e As EventArgs) Handles _zoomOutMenuItem.Click
        Dim size As Single
        Dim resourceLoadFont As System.Drawing.Font
        Dim resourceFont As System.Drawing.Font
        Dim tickFont As System.Drawing.Font
        Dim labelFontY As System.Drawing.Font
        Dim captionFontX As System.Drawing.Font
        Dim captionFontY As System.Drawing.Font
        Dim operationFont As System.Drawing.Font

        resourceLoadFont = CType(GetResourceLoadLabelFont(GetSettingsResource(DirectCast(GetGanttControl(Me), POMGantt).Defaults)), System.Drawing.Font)
        size = GetFontSizeInPoints(resourceLoadFont)
        ' A font at 1 point or less is left at its size, since the Font constructor rejects a
        ' size of 0 or less.
        If size > 1 Then size -= 1
        SetResourceLoadLabelFont(GetSettingsResource(DirectCast(GetGanttControl(Me), POMGantt).Defaults), New System.Drawing.Font(CStr(GetFontName(resourceLoadFont)), size, GetFontStyle(resourceLoadFont)))
        resourceLoadFont = Nothing

        resourceFont = CType(GetResourceLabelFont(GetSettingsResource(DirectCast(GetGanttControl(Me), POMGantt).Defaults)), System.Drawing.Font)
        size = GetFontSizeInPoints(resourceFont)
        ' For example, 9 becomes 8, 1.5 becomes 0.5, and 1 stays 1.
        If size > 1 Then size -= 1
        SetResourceLabelFont(GetSettingsResource(DirectCast(GetGanttControl(Me), POMGantt).Defaults), New System.Drawing.Font(CStr(GetFontName(resourceFont)), size, GetFontStyle(resourceFont)))
        resourceFont = Nothing

        tickFont = CType(GetTickStepLabelFont(GetChartMajorTickStep(GetGanttChart(DirectCast(GetGanttControl(Me), POMGantt).Defaults))), System.Drawing.Font)
        size = GetFontSizeInPoints(tickFont)
        If size > 1 Then size -= 1
        SetTickStepLabelFont(GetChartMajorTickStep(GetGanttChart(DirectCast(GetGanttControl(Me), POMGantt).Defaults)), New System.Drawing.Font(CStr(GetFontName(tickFont)), size, GetFontStyle(tickFont)))
        tickFont = Nothing

        labelFontY = CType(GetChartLabelFontY(GetGanttChart(DirectCast(GetGanttControl(Me), POMGantt).Defaults)), System.Drawing.Font)
        size = GetFontSizeInPoints(labelFontY)
        If size > 1 Then size -= 1
        SetChartLabelFontY(GetGanttChart(DirectCast(GetGanttControl(Me), POMGantt).Defaults), New System.Drawing.Font(CStr(GetFontName(labelFontY)), size, GetFontStyle(labelFontY)))
        labelFontY = Nothing

        captionFontX = CType(GetChartCaptionFontX(GetGanttChart(DirectCast(GetGanttControl(Me), POMGantt).Defaults)), System.Drawing.Font)
        size = GetFontSizeInPoints(captionFontX)
        If size > 1 Then size -= 1
        SetChartCaptionFontX(GetGanttChart(DirectCast(GetGanttControl(Me), POMGantt).Defaults), New System.Drawing.Font(CStr(GetFontName(captionFontX)), size, GetFontStyle(captionFontX)))
        captionFontX = Nothing

        captionFontY = CType(GetChartCaptionFontY(GetGanttChart(DirectCast(GetGanttControl(Me), POMGantt).Defaults)), System.Drawing.Font)
        size = GetFontSizeInPoints(captionFontY)
        If size > 1 Then size -= 1
        SetChartCaptionFontY(GetGanttChart(DirectCast(GetGanttControl(Me), POMGantt).Defaults), New System.Drawing.Font(CStr(GetFontName(captionFontY)), size, GetFontStyle(captionFontY)))
        captionFontY = Nothing

        operationFont = CType(GetOperationCaptionFont(GetGanttOperation(DirectCast(GetGanttControl(Me), POMGantt).Defaults)), System.Drawing.Font)
        size = GetFontSizeInPoints(operationFont)
        If size > 1 Then size -= 1
        SetOperationCaptionFont(GetGanttOperation(DirectCast(GetGanttControl(Me), POMGantt).Defaults), New System.Drawing.Font(CStr(GetFontName(operationFont)), size, GetFontStyle(operationFont)))
        operationFont = Nothing

        RefreshGantt(GetGanttControl(Me))
    End Sub

    ''' <summary>
    ''' Reads the row count from the text box, rounded to a whole number, and keeps it within 2 to
    ''' 10. An entry such as 12 sets the field to 10 and passes 10 with a lookup value to the second
    ''' helper. In that case this call does not reset the chart or refill the grid.
    ''' </summary>
    Private Sub OnNpBoxValidated(sender As Object, e As EventArgs) Handles _npTextBox.Validated
        _rowCount = CInt(RoundValue(ParseVbNumber(GetTextBoxText(GetNpBox(Me)))))
        If _rowCount < 2 Then
            _rowCount = 2
            ForwardIndexedValueToHelperA(GetNpBox(Me), 2, ResolveLookupValue(2334))
        ElseIf _rowCount > 10 Then
            _rowCount = 10
            ForwardIndexedValueToHelperB(GetNpBox(Me), 10, ResolveLookupValue(2334))
        Else
            ' An in-range value triggers a rebuild: the chart is reset and redrawn, then AllesInit
            ' and FillGrid(0) run with the field already holding the new count.
            ResetGantt(GetGanttControl(Me))
            RefreshGantt(GetGanttControl(Me))
            AllesInit()
            FillGrid(0)
        End If
    End Sub

    ''' <summary>
    ''' Selecting all text on entry lets a typed number replace the old value instead of being
    ''' appended to it.
    ''' </summary>
    Private Sub OnNpBoxEnter(sender As Object, e As EventArgs) Handles _npTextBox.Enter
        SelectAllText(GetNpBox(Me))
    End Sub

    ''' <summary>
    ''' Follows the same flow as the row box, but with the range 2 to 40 and a different lookup
    ''' value. UiDefaults.ColumnCount receives the parsed value before the range check runs.
    ''' </summary>
    Private Sub OnNtBoxValidated(sender As Object, e As EventArgs) Handles NTBox.Validated
        _columnCount = CInt(RoundValue(ParseVbNumber(GetTextBoxText(GetNtBox(Me)))))
        Geometry.UiDefaults.ColumnCount = _columnCount
        If _columnCount < 2 Then
            _columnCount = 2
            ForwardIndexedValueToHelperA(GetNtBox(Me), 2, ResolveLookupValue(6828))
        ElseIf _columnCount > 40 Then
            _columnCount = 40
            ForwardIndexedValueToHelperB(GetNtBox(Me), 40, ResolveLookupValue(6828))
        Else
            ResetGantt(GetGanttControl(Me))
            RefreshGantt(GetGanttControl(Me))
            AllesInit()
            FillGrid(0)
        End If
    End Sub

    Private Sub OnNtBoxEnter(sender As Object, e As EventArgs) Handles NTBox.Enter
        SelectAllText(GetNtBox(Me))
    End Sub

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles _endeMenuItem.Click
        CloseForm(Me)
    End Sub

    ''' <summary>
    ''' Both AMPL handlers call the same writer and differ only in the lookup value passed. The GAMS
    ''' model writer below passes the same value as this handler.
    ''' </summary>
    Private Sub WriteAmplFile(sender As Object, e As EventArgs) Handles _amplLocalMenuItem.Click
        AMPLDateiSchreiben(CStr(ResolveLookupValue(7058)))
    End Sub

    Private Sub WriteSecondaryAmplFile(sender As Object, e As EventArgs) Handles _amplNeosMenuItem.Click
        AMPLDateiSchreiben(CStr(ResolveLookupValue(7072)))
    End Sub

    Private Sub OnOnlineOptimizeClick(sender As Object, e As EventArgs) Handles _onlineOptimizeMenuItem.Click
        ' A failed start is reported to the user.
        Try
            StartProcess2(ResolveLookupValue(7084))
        Catch ex As Exception
            ' The exception text is shown in a critical message box titled with the form's
            ' caption, and the form stays open.
            ShowMessageBox(ex.Message, MsgBoxStyle.Critical, GetFormText(Me))
        End Try
    End Sub

    Private Sub WriteGamsModel(sender As Object, e As EventArgs) Handles _createGamsFileMenuItem.Click
        GAMSModellSchreiben(CStr(ResolveLookupValue(7058)))
    End Sub

    Private Sub ReadGamsResults(sender As Object, e As EventArgs) Handles _gamsResultMenuItem.Click
        ' Unlike the writers, the results reader is called without a lookup value.
        GAMSErgebnisEinlesen()
    End Sub

End Class
End Namespace
