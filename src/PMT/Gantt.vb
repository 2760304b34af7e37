' Prepares the Gantt form on load by resetting the grid, optionally maximizing, showing the
' factor, setting grid fixed areas, sorting and context menus, then applying colors.
Namespace PMT
Partial Public Class Gantt
    Inherits System.Windows.Forms.Form

    Dim faktor As Single

    Private Sub OnLoadForm(sender As Object, e As EventArgs) Handles MyBase.Load
        subTabellenReset(tabGantt)

        If Geometry.UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If

        txtSchrift.Text = faktor.ToString("")

        ' With zero fixed columns and rows, no grid row or column stays frozen as a header.
        tabGantt.Cols.Fixed = 0
        tabGantt.Rows.Fixed = 0
        tabGantt.ContextMenuStrip = cmsTabelle
        tabGantt.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.MultiColumn

        Call Farben()

        chtGantt.ContextMenuStrip = cmsChart
    End Sub

End Class
End Namespace
