' Gantt output helpers for the form: an SVG file is printed by loading it into an off-screen
' WebBrowser whose DocumentCompleted handler opens the page setup and print dialogs, and the chart
' is saved as an image in the format picked in a save dialog. Two menu handlers rebuild seven
' default fonts of GanttObjekt one step larger or smaller and then refresh the chart. A resize
' handler rescales the tick period by the ratio of the new chart height to a previously stored
' value, and a label handler shifts every tick number up by one.
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports C1.Win.Chart.Export
Imports C1.Win.C1FlexGrid
Imports C1.Win.FlexChart
Imports C1.Win.FlexChart.Export
Imports Lassalle.Flow
Imports C1.Chart
Imports System.Drawing

Namespace PMT
Partial Public Class Mehrlos
    Inherits Form

#Region "Gantt drucken"

#Disable Warning IDE0060 ' Nicht verwendete Parameter entfernen
    ''' <summary>
    ''' The browser is never added to a form, and printing happens later when OnDocumentCompleted
    ''' runs for it, so this method returns before any dialog appears. Datei must form an absolute
    ''' URI such as a full file path, since the Uri constructor throws for a relative string.
    ''' </summary>
    Sub DruckenSVG(ByVal Datei As String)
        Dim wb = New WebBrowser
        AddHandler wb.DocumentCompleted, AddressOf OnDocumentCompleted
        wb.Url = New Uri(Datei)
    End Sub

    Private Sub OnDocumentCompleted(sender As Object, e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)
        Try
            Dim wb As WebBrowser = DirectCast(sender, WebBrowser)

            ' DocumentCompleted can fire before the whole document has loaded, so the dialogs
            ' and Dispose wait for ReadyState Complete.
            If wb.ReadyState.Equals(WebBrowserReadyState.Complete) Then
                ' The two dialogs run one after the other on the same browser, page setup before
                ' print, and the print dialog's result is not checked.
                wb.ShowPageSetupDialog()
                wb.ShowPrintDialog()
                wb.Dispose()
            End If

        Catch ex As Exception
            ' Any failure in the cast, the dialogs or Dispose lands here and is shown to the user
            ' with the exception text; nothing is rethrown.
            MsgBox("Drucken nicht möglich." & vbCrLf & ex.Message)
        End Try
    End Sub

    Sub POMGanttSpeichern()
        POMsaveImageAs()
    End Sub

    ''' <summary>
    ''' FilterIndex is 1-based and follows the order of the filter string in POMsaveImageAs, so
    ''' choosing the third entry, Png, gives index 3 and ImageFormat.Png. Any index outside 1 to 5
    ''' falls back to Jpeg, the same as the fifth entry.
    ''' </summary>
    Private Function GetImageFormat(index As Integer) As ImageFormat
        Select Case index
            Case 1
                Return ImageFormat.Emf
            Case 2
                Return ImageFormat.Gif
            Case 3
                Return ImageFormat.Png
            Case 4
                Return ImageFormat.Bmp
            Case 5
                Return ImageFormat.Jpeg
            Case Else
                Return ImageFormat.Jpeg
        End Select
    End Function

    Sub POMsaveImageAs()
        Dim dlg As SaveFileDialog
        dlg = New SaveFileDialog
        dlg.Filter = "Emf (*.Emf)|*.Emf|Gif (*.Gif)|*.Gif|Png (*.Png)|*.Png|Bmp (*.Bmp)|*.Bmp|Jpeg (*.Jpeg)|*.Jpeg"
        dlg.DefaultExt = ""
        dlg.FileName = ""
        dlg.OverwritePrompt = True
        dlg.CheckPathExists = True
        dlg.RestoreDirectory = False
        dlg.ValidateNames = True
        ' Cancelling ends here; the visibility check comes only after the dialog, so with a hidden
        ' chart the user can still choose a file but nothing is written.
        If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        If Not GanttObjekt.Visible Then Exit Sub

        Dim iformat = GetImageFormat(dlg.FilterIndex)

        ' The shared UiDefaults fields PRG_gestartet and Prog_pausiert are overwritten with
        ' LevelCount and SlotCount before being passed on, so any other code reading them
        ' afterwards sees these values.
        Geometry.UiDefaults.PRG_gestartet = Geometry.UiDefaults.LevelCount
        Geometry.UiDefaults.Prog_pausiert = Geometry.UiDefaults.SlotCount
        Ganttdiagrammtechnik.ImageSaveAs(GanttObjekt, dlg.FileName, Geometry.UiDefaults.PRG_gestartet, Geometry.UiDefaults.Prog_pausiert, iformat)
    End Sub

    ''' <summary>
    ''' All seven default fonts are rebuilt with the same name, style and unit, and Refresh redraws
    ''' the chart once at the end rather than after each font.
    ''' </summary>
    Private Sub IncreaseDefaultFonts(sender As Object, e As EventArgs) Handles ZeichenVergrößernToolStripMenuItem.Click
        ' Each size grows by 2 in the font's own unit, for example 10 pt to 12 pt.
        Dim a_besch = GanttObjekt.Defaults.Resource.LoadLabelFont
        Dim groesse = a_besch.Size
        groesse += 2
        GanttObjekt.Defaults.Resource.LoadLabelFont = New Font(a_besch.Name, groesse, a_besch.Style, a_besch.Unit)

        a_besch = GanttObjekt.Defaults.Resource.LabelFont
        groesse = a_besch.Size
        groesse += 2
        GanttObjekt.Defaults.Resource.LabelFont = New Font(a_besch.Name, groesse, a_besch.Style, a_besch.Unit)

        a_besch = GanttObjekt.Defaults.Chart.MajorTickStep.LabelFont
        groesse = a_besch.Size
        groesse += 2
        GanttObjekt.Defaults.Chart.MajorTickStep.LabelFont = New Font(a_besch.Name, groesse, a_besch.Style, a_besch.Unit)

        a_besch = GanttObjekt.Defaults.Chart.LabelFontY
        groesse = a_besch.Size
        groesse += 2
        GanttObjekt.Defaults.Chart.LabelFontY = New Font(a_besch.Name, groesse, a_besch.Style, a_besch.Unit)

        a_besch = GanttObjekt.Defaults.Chart.CaptionFontX
        groesse = a_besch.Size
        groesse += 2
        GanttObjekt.Defaults.Chart.CaptionFontX = New Font(a_besch.Name, groesse, a_besch.Style, a_besch.Unit)

        a_besch = GanttObjekt.Defaults.Chart.CaptionFontY
        groesse = a_besch.Size
        groesse += 2
        GanttObjekt.Defaults.Chart.CaptionFontY = New Font(a_besch.Name, groesse, a_besch.Style, a_besch.Unit)

        a_besch = GanttObjekt.Defaults.Operation.CaptionFont
        groesse = a_besch.Size
        groesse += 2
        GanttObjekt.Defaults.Operation.CaptionFont = New Font(a_besch.Name, groesse, a_besch.Style, a_besch.Unit)

        GanttObjekt.Refresh()
    End Sub

    Private Sub DecreaseDefaultFonts(sender As Object, e As EventArgs) Handles ZeichenVerkleinernToolStripMenuItem.Click
        ' Sizes are read in points and shrink by 1, so an increase followed by a decrease does not
        ' restore them: 10 pt becomes 12 pt, then 11 pt. A size at 1 pt or less is kept, since the
        ' Font constructor throws for a size of zero or less.
        Dim a_besch = GanttObjekt.Defaults.Resource.LoadLabelFont
        Dim groesse = a_besch.SizeInPoints
        If groesse > 1 Then groesse -= 1
        ' The constructor without a unit argument creates the font in points, so a font that was
        ' in another unit is converted to points here along with the shrink.
        GanttObjekt.Defaults.Resource.LoadLabelFont = New Font(a_besch.Name, groesse, a_besch.Style)

        a_besch = GanttObjekt.Defaults.Resource.LabelFont
        groesse = a_besch.SizeInPoints
        If groesse > 1 Then groesse -= 1
        GanttObjekt.Defaults.Resource.LabelFont = New Font(a_besch.Name, groesse, a_besch.Style)

        a_besch = GanttObjekt.Defaults.Chart.MajorTickStep.LabelFont
        groesse = a_besch.SizeInPoints
        If groesse > 1 Then groesse -= 1
        GanttObjekt.Defaults.Chart.MajorTickStep.LabelFont = New Font(a_besch.Name, groesse, a_besch.Style)

        a_besch = GanttObjekt.Defaults.Chart.LabelFontY
        groesse = a_besch.SizeInPoints
        If groesse > 1 Then groesse -= 1
        GanttObjekt.Defaults.Chart.LabelFontY = New Font(a_besch.Name, groesse, a_besch.Style)

        a_besch = GanttObjekt.Defaults.Chart.CaptionFontX
        groesse = a_besch.SizeInPoints
        If groesse > 1 Then groesse -= 1
        GanttObjekt.Defaults.Chart.CaptionFontX = New Font(a_besch.Name, groesse, a_besch.Style)

        a_besch = GanttObjekt.Defaults.Chart.CaptionFontY
        groesse = a_besch.SizeInPoints
        If groesse > 1 Then groesse -= 1
        GanttObjekt.Defaults.Chart.CaptionFontY = New Font(a_besch.Name, groesse, a_besch.Style)

        a_besch = GanttObjekt.Defaults.Operation.CaptionFont
        groesse = a_besch.SizeInPoints
        If groesse > 1 Then groesse -= 1
        GanttObjekt.Defaults.Operation.CaptionFont = New Font(a_besch.Name, groesse, a_besch.Style)

        GanttObjekt.Refresh()
    End Sub

    ''' <summary>
    ''' The factor is relative to the last resize: with 400 stored and a new height of 500 the
    ''' factor becomes 1.25, and 500 is then stored, so after the first rescale _measuredWidth holds
    ''' the last chart height. While the stored value is zero or less the handler does nothing and
    ''' never sets it.
    ''' </summary>
    Private Sub UpdateScaleFactor(sender As Object, e As EventArgs) Handles PomGantt1.Resize
        Dim neueHoehe As Double = GanttObjekt.Height
        If Not (_measuredWidth > 0) Then
            Exit Sub
        End If

        Dim neuerFaktor = neueHoehe / _measuredWidth
        GanttObjekt.FaktTickZeitraum = neuerFaktor
        GanttObjekt.Refresh()
        _measuredWidth = neueHoehe
    End Sub

    ''' <summary>
    ''' Each tick label shows its value plus one, so a tick at 0 reads 1; ToString uses the current
    ''' culture, so 2.5 prints as 3.5 or 3,5 depending on the decimal separator.
    ''' </summary>
    Private Sub FormatTickValue(ByRef text As String, value As Double, type As GanttProperties.TickTypes) Handles PomGantt1.FormatLabel
        text = (value + 1).ToString()
    End Sub

#Enable Warning IDE0060 ' Nicht verwendete Parameter entfernen

#End Region

End Class
End Namespace
