' Event handlers for the chart menus, each passing the click on to a save, copy, print or export
' routine. The network chart handlers only delegate. The Gantt handlers either write an SVG file
' (to a fixed path under the user's Personal folder, or to a file picked in a dialog) or save
' Gantt1 as an image whose format follows the chosen file extension. The two SVG paths share the
' _exportDone flag: printing sets it True and the dialog path sets it False.
Imports System.Drawing.Imaging
Imports System.IO

Namespace PMT
Partial Public Class GanttForm
    Inherits System.Windows.Forms.Form

#Region "GenialGanttView"

    Private Sub OnNetworkSaveClick(sender As Object, e As EventArgs)
        Call afChartSpeichern()
    End Sub

    Private Sub OnNetworkCopyClick(sender As Object, e As EventArgs)
        Call afChartClipboard()
    End Sub

    Private Sub OnNetworkPrintClick(sender As Object, e As EventArgs)
        Call afChartDrucken()
    End Sub

    Private Sub OnGanttPrintClick(sender As Object, e As EventArgs)
        Dim svgPath As Object

        _exportDone = True
        ' No separator is inserted between folder and resource string, so any separator must come
        ' from the resource string.
        svgPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & GetResourceObject(120372)
        Call WriteSvgChart(CStr(svgPath))
    End Sub

    Private Sub OnGanttSaveClick(sender As Object, e As EventArgs)
        Call POMGanttSpeichern()
    End Sub

    Private Sub OnGanttCopyClick(sender As Object, e As EventArgs)
        Call POMGanttKopieren()
    End Sub

    Public Sub POMGanttKopieren()
        Call clipimage(Me.Gantt1)
    End Sub

    Private Sub OnGanttSvgSaveClick(sender As Object, e As EventArgs)
        Dim dlg As SaveFileDialog

        dlg = New SaveFileDialog
        _exportDone = False

        dlg.Filter = CStr(GetResourceObject(21960))
        dlg.DefaultExt = CStr(GetResourceObject(22030))
        dlg.FileName = CStr(GetResourceObject(177170))
        dlg.OverwritePrompt = True
        dlg.CheckPathExists = True
        dlg.RestoreDirectory = False
        dlg.ValidateNames = True

        ' Cancelling stops here, before anything is written; _exportDone has already been cleared.
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        ' If Gantt1 is hidden, nothing is written even after a file was chosen.
        If Not Me.Gantt1.Visible Then Exit Sub

        ' The 1-based filter index is applied before the chart is written.
        Call ChooseImageFormat(dlg.FilterIndex)
        Call WriteSvgChart(dlg.FileName)
    End Sub

    Public Sub POMGanttSpeichern()
        Call POMsaveImageAs()
    End Sub

    Private Sub ExportChartToFile(sender As Object, e As EventArgs)
        Dim dlg As SaveFileDialog = New SaveFileDialog()
        Dim ext As String

        ' The form gets a fixed 1045 by 710 size before the dialog opens, and keeps it even if the
        ' user cancels.
        Me.Width = 1045
        Me.Height = 710
        Me.Height = 710

        dlg.Filter = CStr(GetResourceObject(182054))
        dlg.FilterIndex = 2
        dlg.OverwritePrompt = True
        dlg.Title = CStr(GetResourceObject(182648))

        If dlg.ShowDialog(Me) = DialogResult.OK Then
            ' The extension keeps its dot and is lowercased, so "Plan.JPG" yields ".jpg" for the
            ' comparisons below.
            ext = Path.GetExtension(dlg.FileName).ToLower()

            Select Case ext
                Case CStr(GetResourceObject(182680))
                    Call SaveChartImage(Me.Gantt1, dlg.FileName, ImageFormat.Bmp)
                Case CStr(GetResourceObject(182692))
                    Call SaveChartImage(Me.Gantt1, dlg.FileName, ImageFormat.Emf)
                Case CStr(GetResourceObject(182704))
                    Call SaveChartImage(Me.Gantt1, dlg.FileName, ImageFormat.Gif)
                Case CStr(GetResourceObject(182716))
                    Call SaveChartImage(Me.Gantt1, dlg.FileName, ImageFormat.Jpeg)
                Case CStr(GetResourceObject(182728))
                    Call SaveChartImage(Me.Gantt1, dlg.FileName, ImageFormat.Tiff)
                Case CStr(GetResourceObject(182742))
                    Call SaveChartImage(Me.Gantt1, dlg.FileName, ImageFormat.Wmf)
                ' Any unmatched or missing extension is saved as PNG under the name the user gave,
                ' e.g. "plan.xyz".
                Case Else
                    Call SaveChartImage(Me.Gantt1, dlg.FileName, ImageFormat.Png)
            End Select
        End If

        dlg = Nothing
    End Sub

#End Region

End Class
End Namespace
