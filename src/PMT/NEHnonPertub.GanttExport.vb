' Handles the form's context-menu and chart events for the Gantt chart PomGantt1 and two flex
' grids. These events copy grid contents, copy or save the chart as an image, grow or shrink the
' chart's default fonts, rename an operation on double click, and rescale fonts when the chart is
' resized. Saving runs from the menu handler through POMGanttSpeichern to POMsaveImageAs, which
' maps the dialog's chosen filter to an ImageFormat via GetImageFormat before calling
' SaveGanttImage. The font handlers and the resize handler all work on the chart's Defaults fonts,
' and the resize handler keeps _fontScale as the chart height from its last rescale.
Imports C1.Win.C1FlexGrid

Imports System.Management
Imports C1.Win.C1FlexGrid.Util
Imports System.IO.Ports
Imports Lassalle.Flow

Namespace PMT
Partial Public Class NEHnonPertub
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds the grid that opened the menu by comparing the source control's name with two
    ''' looked-up names, then passes that control with its row and column counts. If the name
    ''' matches neither grid, rows and cols stay at 0, but the cast and call still run on the source
    ''' control.
    ''' </summary>
    Private Sub OnCopyClick(a As Object, b As EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rows As Integer
        Dim cols As Integer
        If ContextMenuStrip1.SourceControl.Name = LookupByIndex(32502) Then
            rows = List1.Rows.Count
            cols = List1.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = LookupByIndex(1318) Then
            rows = GridSystem.Rows.Count
            cols = GridSystem.Cols.Count
        End If
        ProcessGridIndexE(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rows, cols)
    End Sub

    ''' <summary>
    ''' Both image menu items go through the public POMGantt methods, so other callers of those
    ''' methods get the same result as the menu.
    ''' </summary>
    Private Sub OnSaveImageClick(a As Object, b As EventArgs) Handles GanttChartSpeichernToolStripMenuItem.Click
        POMGanttSpeichern()
    End Sub

    Private Sub OnCopyImageClick(a As Object, b As EventArgs) Handles GanttChartkopierenToolStripMenuItem.Click
        POMGanttKopieren()
    End Sub

    Public Sub POMGanttKopieren()
        CopyGanttToClipboard(PomGantt1)
    End Sub

    Public Sub POMGanttSpeichern()
        POMsaveImageAs()
    End Sub

    ''' <summary>
    ''' selBoxIndex is the save dialog's one-based FilterIndex, so the mapping only gives the right
    ''' format if the filter entries are listed in this order; for example, choosing the third entry
    ''' yields Jpeg.
    ''' </summary>
    Private Function GetImageFormat(ByVal selBoxIndex As Integer) As System.Drawing.Imaging.ImageFormat
        ' FilterIndex "1" = PNG
        ' FilterIndex "2" = Gif
        ' FilterIndex "3" = JPEG
        ' FilterIndex "4" = Bmp
        ' FilterIndex "5" = Emf
        ' any other FilterIndex = PNG
        Dim format As System.Drawing.Imaging.ImageFormat
        Dim index As Integer
        index = selBoxIndex
        Select Case (index)
            Case 1
                format = System.Drawing.Imaging.ImageFormat.Png
            Case 2
                format = System.Drawing.Imaging.ImageFormat.Gif
            Case 3
                format = System.Drawing.Imaging.ImageFormat.Jpeg
            Case 4
                format = System.Drawing.Imaging.ImageFormat.Bmp
            Case 5
                format = System.Drawing.Imaging.ImageFormat.Emf
            Case Else
                format = System.Drawing.Imaging.ImageFormat.Png
        End Select
        Return format
    End Function

    ''' <summary>
    ''' Shows a save dialog with a looked-up filter, default extension and file name. The image is
    ''' saved only when the user confirms and the chart is visible, so with a hidden chart OK does
    ''' nothing. OverwritePrompt asks before replacing a file, and CheckPathExists and ValidateNames
    ''' make the dialog reject bad paths before they reach SaveGanttImage.
    ''' </summary>
    Public Sub POMsaveImageAs()
        Dim dlg As New SaveFileDialog
        Dim format As System.Drawing.Imaging.ImageFormat
        With dlg
            .Filter = LookupByIndex(24948)
            .DefaultExt = LookupByIndex(2622)
            .FileName = LookupByIndex(2632)
            .OverwritePrompt = True
            .CheckPathExists = True
            .RestoreDirectory = False
            .ValidateNames = True
        End With
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            If PomGantt1.Visible Then
                format = GetImageFormat(dlg.FilterIndex)
                ' The level and slot counts come from the shared UiDefaults, not from the chart.
                ' The format follows the chosen filter index, not the extension typed into the
                ' file name.
                SaveGanttImage(PomGantt1, dlg.FileName, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount, format)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enlarges each of the chart's seven default fonts: two resource fonts, four chart fonts and
    ''' the operation caption font. Font objects cannot be resized in place, so each one is replaced
    ''' by a new Font with the same name, style and unit.
    ''' </summary>
    Private Sub EnlargeDefaultFonts(a As Object, b As EventArgs) Handles ZeichenVergroessernToolStripMenuItem.Click

        Dim schriftgr As Single
        Dim defaultfont As Font
        Dim labelfont As Font
        Dim yvalfont As Font
        Dim xvalfont As Font
        Dim legendfont As Font
        Dim unitnamefont As Font
        Dim unitlabelfont As Font


        ' Each size grows by 2 in the font's own unit, for example 8 pt to 10 pt.
        unitlabelfont = PomGantt1.Defaults.Resource.LoadLabelFont
        schriftgr = unitlabelfont.Size
        schriftgr = schriftgr + 2
        PomGantt1.Defaults.Resource.LoadLabelFont = New Font(unitlabelfont.Name, schriftgr,
                                    unitlabelfont.Style, unitlabelfont.Unit)
        unitlabelfont = Nothing

        unitnamefont = PomGantt1.Defaults.Resource.LabelFont
        schriftgr = unitnamefont.Size
        schriftgr = schriftgr + 2
        PomGantt1.Defaults.Resource.LabelFont =
            New Font(unitnamefont.Name, schriftgr, unitnamefont.Style, unitnamefont.Unit)
        unitnamefont = Nothing

        xvalfont = PomGantt1.Defaults.Chart.MajorTickStep.LabelFont
        schriftgr = xvalfont.Size
        schriftgr = schriftgr + 2
        PomGantt1.Defaults.Chart.MajorTickStep.LabelFont =
            New Font(xvalfont.Name, schriftgr, xvalfont.Style, xvalfont.Unit)
        xvalfont = Nothing

        yvalfont = PomGantt1.Defaults.Chart.LabelFontY
        schriftgr = yvalfont.Size
        schriftgr = schriftgr + 2
        PomGantt1.Defaults.Chart.LabelFontY = New Font(yvalfont.Name, schriftgr,
                                    yvalfont.Style, yvalfont.Unit)
        yvalfont = Nothing

        labelfont = PomGantt1.Defaults.Chart.CaptionFontX
        schriftgr = labelfont.Size
        schriftgr = schriftgr + 2
        PomGantt1.Defaults.Chart.CaptionFontX =
            New Font(labelfont.Name, schriftgr, labelfont.Style, labelfont.Unit)
        labelfont = Nothing

        legendfont = PomGantt1.Defaults.Chart.CaptionFontY
        schriftgr = legendfont.Size
        schriftgr = schriftgr + 2
        PomGantt1.Defaults.Chart.CaptionFontY =
            New Font(legendfont.Name, schriftgr, legendfont.Style, legendfont.Unit)
        legendfont = Nothing

        defaultfont = PomGantt1.Defaults.Operation.CaptionFont
        schriftgr = defaultfont.Size
        schriftgr = schriftgr + 2
        PomGantt1.Defaults.Operation.CaptionFont =
            New Font(defaultfont.Name, schriftgr, defaultfont.Style, defaultfont.Unit)
        defaultfont = Nothing

        ' Refresh makes the chart repaint with the new default fonts right away.
        PomGantt1.Refresh()

    End Sub

    ''' <summary>
    ''' Mirrors EnlargeDefaultFonts for the same seven fonts but steps down by 1 point instead of up
    ''' by 2 units, so enlarging and then shrinking does not cancel out: a 10 pt font goes to 12 pt
    ''' and then back down to 11 pt.
    ''' </summary>
    Private Sub ShrinkDefaultFonts(a As Object, b As EventArgs) Handles ZeichenVerkleinernToolStripMenuItem.Click
        Dim schriftgr As Single
        Dim defaultfont As Font
        Dim labelfont As Font
        Dim yvalfont As Font
        Dim xvalfont As Font
        Dim legendfont As Font
        Dim unitnamefont As Font
        Dim unitlabelfont As Font


        unitlabelfont = PomGantt1.Defaults.Resource.LoadLabelFont
        ' SizeInPoints is read and no unit is passed, so every font becomes a point font one point
        ' smaller. The Font constructor rejects sizes of zero or less, so a font at 1 point or less
        ' keeps its size.
        schriftgr = unitlabelfont.SizeInPoints
        ' Example: a 1.5 pt font becomes 0.5 pt, while a font at exactly 1 pt stays at 1 pt.
        If schriftgr > 1 Then schriftgr = schriftgr - 1
        PomGantt1.Defaults.Resource.LoadLabelFont = New Font(unitlabelfont.Name, schriftgr, _
                                    unitlabelfont.Style)
        unitlabelfont = Nothing

        unitnamefont = PomGantt1.Defaults.Resource.LabelFont
        schriftgr = unitnamefont.SizeInPoints
        If schriftgr > 1 Then schriftgr = schriftgr - 1
        PomGantt1.Defaults.Resource.LabelFont = _
            New Font(unitnamefont.Name, schriftgr, _
                        unitnamefont.Style)
        unitnamefont = Nothing

        xvalfont = PomGantt1.Defaults.Chart.MajorTickStep.LabelFont
        schriftgr = xvalfont.SizeInPoints
        If schriftgr > 1 Then schriftgr = schriftgr - 1
        PomGantt1.Defaults.Chart.MajorTickStep.LabelFont = _
            New Font(xvalfont.Name, schriftgr, _
                        xvalfont.Style)
        xvalfont = Nothing

        yvalfont = PomGantt1.Defaults.Chart.LabelFontY
        schriftgr = yvalfont.SizeInPoints
        If schriftgr > 1 Then schriftgr = schriftgr - 1
        PomGantt1.Defaults.Chart.LabelFontY = New Font(yvalfont.Name, schriftgr, _
                                                       yvalfont.Style)
        yvalfont = Nothing

        labelfont = PomGantt1.Defaults.Chart.CaptionFontX
        schriftgr = labelfont.SizeInPoints
        If schriftgr > 1 Then schriftgr = schriftgr - 1
        PomGantt1.Defaults.Chart.CaptionFontX = _
            New Font(labelfont.Name, schriftgr, _
                            labelfont.Style)
        labelfont = Nothing

        legendfont = PomGantt1.Defaults.Chart.CaptionFontY
        schriftgr = legendfont.SizeInPoints
        If schriftgr > 1 Then schriftgr = schriftgr - 1
        PomGantt1.Defaults.Chart.CaptionFontY = _
            New Font(legendfont.Name, schriftgr, _
                      legendfont.Style)
        legendfont = Nothing

        defaultfont = PomGantt1.Defaults.Operation.CaptionFont
        schriftgr = defaultfont.SizeInPoints
        If schriftgr > 1 Then schriftgr = schriftgr - 1
        PomGantt1.Defaults.Operation.CaptionFont = _
            New Font(defaultfont.Name, schriftgr, _
                      defaultfont.Style)
        defaultfont = Nothing

        PomGantt1.Refresh()

    End Sub

    ''' <summary>
    ''' Lets the user rename an operation by editing its caption. The prompt text is looked up, and
    ''' the dialog title reuses the form's own caption.
    ''' </summary>
    Private Sub OnOperationDoubleClick(a As Operation, b As MouseEventArgs) Handles PomGantt1.OperationDblClick
        ' A double click beside the bars carries no operation.
        If a Is Nothing Then Return
        ' InputBox returns an empty string on Cancel, and then the caption is kept. Passing -1 for
        ' both positions keeps the default placement.
        Dim newCaption As String = InputBox(LookupByIndex(203024), Me.Text, a.Caption, -1, -1)
        If newCaption <> "" Then a.Caption = newCaption
        ' The chart is redrawn whether or not the caption changed.
        PomGantt1.Refresh()
    End Sub

    ''' <summary>
    ''' Scales the chart fonts in proportion to the chart's height on each resize. While _fontScale
    ''' is 0 or less nothing happens, so scaling stays off until it holds a positive height.
    ''' Example: growing from 400 to 500 pixels gives a factor of 1.25, and _fontScale then becomes
    ''' 500.
    ''' </summary>
    Private Sub ApplyZoom(a As Object, b As EventArgs) Handles PomGantt1.Resize
        Dim factor As Double
        Dim newHeight As Double
        newHeight = PomGantt1.Height
        If _fontScale > 0 Then
            ' The division is done in Double, so there is no integer truncation, and a shrinking
            ' chart gives a factor below 1.
            factor = newHeight / _fontScale
            AdjustGanttFontSizes(PomGantt1, factor)
            PomGantt1.Refresh()
            ' Storing the new height makes each factor relative to the previous resize rather than
            ' to the first height, so successive factors compound.
            _fontScale = newHeight
        End If
    End Sub

End Class
End Namespace
