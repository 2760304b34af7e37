' Handles the Gantt chart save menu item by asking the user for a file, then passing the chosen
' path to WriteSvgGantt.
Imports Lassalle.Flow
Imports Lassalle.PrnFlow

Namespace PMT
Partial Public Class GanttChartForm
    Inherits Form

#Region "Events"
    Private Sub OnSaveSvgClick(sender As Object, e As EventArgs) Handles _ganttChartSaveMenuItem.Click
        Dim dlg As SaveFileDialog
        dlg = New SaveFileDialog
        _exportRequested = False
        dlg.Filter = GetLookupItem(21960)
        dlg.DefaultExt = GetLookupItem(22030)
        dlg.FileName = GetLookupItem(203000)
        dlg.OverwritePrompt = True
        dlg.CheckPathExists = True
        dlg.RestoreDirectory = False
        dlg.ValidateNames = True
        ' Cancelling the dialog returns with the flag already cleared.
        If dlg.ShowDialog(Me) <> DialogResult.OK Then
            Return
        End If
        ' A hidden Gantt control means nothing is written, even after a file was chosen.
        If Not GetControlVisible(GetPomGantt(Me)) Then
            Return
        End If
        GetImageFormat(dlg.FilterIndex)
        WriteSvgGantt(dlg.FileName)
    End Sub

#End Region

End Class
End Namespace
