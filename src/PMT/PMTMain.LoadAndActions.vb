' Stores the window's load-time size and position in shared UI defaults, and passes each click
' handler's work to one helper with no arguments.
Namespace PMT
Partial Class PMTMain
    Inherits System.Windows.Forms.Form

    Private Sub OnFormLoad(sender As Object, e As EventArgs)
        ' Read in the load handler, so the stored size and location are the form's starting
        ' values.
        Geometry.UiDefaults.LargeSize = Me.Size
        Geometry.UiDefaults.OriginPoint = Me.Location
    End Sub

    Private Sub OnRefreshFavoritesClick(sender As Object, e As EventArgs)
        RefreshFavoritesSafely()
    End Sub

    Private Sub OnExportFavoritesClick(sender As Object, e As EventArgs)
        ExportFavoritesToXml()
    End Sub

    Private Sub OnImportFavoritesClick(sender As Object, e As EventArgs)
        ImportFavoritesFromXml()
    End Sub

    Private Sub OnShowHelpTileClick(sender As Object, e As EventArgs)
        ShowHelpTile()
    End Sub

    Private Sub OnExitClick(sender As Object, e As EventArgs)
        CloseMainWindow()
    End Sub
End Class
End Namespace
