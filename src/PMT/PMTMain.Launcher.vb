Imports C1.Win.C1Tile

Namespace PMT
Partial Public Class PMTMain

    ''' <summary>
    ''' The module keys of the favourites dispatcher (FavoritenItem_Click), one launcher tile each.
    ''' </summary>
    Private Shared ReadOnly ModuleKeys As Integer() = {
        2158, 5148, 30638, 40882, 42076, 44306, 53980, 53992, 70172, 74876, 98336, 117948,
        202834, 206488, 211044, 238752, 238766, 238784, 238798, 238816, 238834, 238850, 238868, 238886,
        238900, 238918, 238936, 238950, 238968, 238982, 239004, 239018, 239034, 239046, 239064, 239080,
        239096, 239116, 239132, 239148, 239166, 239184, 239196, 239214, 239232, 239252, 239292, 239306,
        239324, 239340, 239356, 239376, 239396, 239414, 239432, 239450, 239466, 239484, 239504, 239520,
        239538, 239552, 239584, 239616, 239646, 239680, 239712, 239742, 239780, 239822, 239880
    }

    ''' <summary>
    ''' Builds the launcher: group 0 is the favourites slot that Favoritenaktualisieren fills, the
    ''' next group holds a tile per module. Each module is entered in Handlers and KeyList, so a
    ''' tile's click (or a favourite's) reaches the dispatcher's case for its module.
    ''' </summary>
    Private Sub RunInitializer()
        Dim moduleGroup As New Group
        Dim entry As FlexGridHelpers.StartupState
        Dim moduleName As String
        Dim moduleTile As Tile

        FlexGridHelpers.Handlers = New Dictionary(Of String, FlexGridHelpers.StartupState)
        moduleGroup.Name = "Module"
        moduleGroup.Text = "Module"
        For i As Integer = 0 To ModuleKeys.Length - 1
            moduleName = GetItemByIndex(ModuleKeys(i))
            entry = New FlexGridHelpers.StartupState
            entry.SecondValue = moduleName
            entry.ThirdValue = moduleName
            entry.FourthValue = ""
            FlexGridHelpers.Handlers(moduleName.ToUpper()) = entry
            CType(Geometry.UiDefaults.KeyList, Object())(i + 1) = moduleName

            moduleTile = New Tile
            moduleTile.HorizontalSize = 2
            moduleTile.Text = moduleName
            moduleTile.BackColor = Geometry.UiDefaults.RedColor
            moduleTile.ForeColor = Geometry.UiDefaults.WhiteColor
            AddHandler moduleTile.Click, AddressOf FavoritenItem_Click
            moduleGroup.Tiles.Add(moduleTile)
        Next

        C1TileControl1.Groups.Clear()
        C1TileControl1.Groups.Add(Standortplanung)
        C1TileControl1.Groups.Add(moduleGroup)
    End Sub

    ''' <summary>
    ''' The event wiring of the launcher: Load reads the settings XML, applies the stored theme
    ''' (which builds the tiles) and runs the start checks; closing writes the settings XML.
    ''' </summary>
    Private Sub WireEvents()
        AddHandler Me.Load, AddressOf OnMainFormLoad
        AddHandler Me.FormClosing, AddressOf OnFormClosing
        AddHandler Me.HelpRequested, AddressOf OnHelpRequested
        AddHandler Me.Activated, AddressOf OnFormActivated
        AddHandler Me.Resize, AddressOf UpdateTileLayout
        AddHandler Me.Load, AddressOf ApplyResponsiveLayout
        AddHandler Me.Panel1.Paint, AddressOf PaintTrendArrows
    End Sub

    ''' <summary>
    ''' The launcher's layout sat in its resource file, which is not in the tree: the window takes
    ''' the recorded size and the sizer fills it, the theme strip in row 0 above the tiles in row 1.
    ''' </summary>
    Private Sub LayoutLauncher()
        Me.Size = Geometry.UiDefaults.LargeSize
        C1Sizer1.Dock = DockStyle.Fill
        Panel1.Bounds = New Rectangle(0, 0, C1Sizer1.ClientSize.Width, 64)
        C1TileControl1.Bounds = New Rectangle(0, 64, C1Sizer1.ClientSize.Width, C1Sizer1.ClientSize.Height - 64)
        C1Sizer1.GridDefinition = CStr(64 * 100.0 / C1Sizer1.ClientSize.Height) & ":True:False;" & CStr(100 - 64 * 100.0 / C1Sizer1.ClientSize.Height) & ":False:False;" & vbTab & "100:False:False;"
    End Sub

    Private Sub OnMainFormLoad(ByVal sender As Object, ByVal e As EventArgs)
        LayoutLauncher()
        OnFormLoad(sender, e)
        Try
            ParseXmlSettings()
        Catch ex As Exception
        End Try
        TileAendern()
        ApplyTileStyles(RetryCount)
        RunStartupChecks(sender, e)
    End Sub

#Region "Licence checks (Fragen)"
    ''' <summary>
    ''' True when the stored licence key is valid.
    ''' </summary>
    Private Function CheckLicenseA() As Boolean
        Return Licensing2.LicenseManager.IsValidKey(Licensing2.LicenseManager.GetLicenseKey())
    End Function

    ''' <summary>
    ''' True when the program runs licensed.
    ''' </summary>
    Private Function CheckLicenseB() As Boolean
        Return Licensing2.LicenseManager.GetLicensed()
    End Function

    Private Function GetLicenseDate() As DateTime
        Return Licensing2.LicenseManager.GetInstallDate()
    End Function

    Private Function GetToday() As DateTime
        Return Licensing2.LicenseManager.GetCurrentTime()
    End Function

    Private Shared Function CompareDates(ByVal a As DateTime, ByVal b As DateTime) As Integer
        Return DateTime.Compare(a, b)
    End Function
#End Region

    ''' <summary>
    ''' Opens the help file at the topic the path names.
    ''' </summary>
    Private Sub ShowHelpTopic(ByVal parent As Control, ByVal helpPath As String)
        Help.ShowHelp(parent, helpPath)
    End Sub

    ''' <summary>
    ''' The text of a value (the dispatcher's keys and module names are text already).
    ''' </summary>
    Friend Shared Function ToStringValue(ByVal value As Object) As Object
        Return CStr(value)
    End Function

#Region "Accessors"
    Friend Shared Function GetSaveFileDialog(ByVal f As PMTMain) As SaveFileDialog
        Return f.SaveFileDialog1
    End Function

    Friend Shared Function GetContextMenu(ByVal f As PMTMain) As ContextMenuStrip
        Return f.ContextMenuStripMain
    End Function

    Friend Shared Function GetBottomPanel(ByVal f As PMTMain) As ToolStripPanel
        Return f.BottomToolStripPanel
    End Function

    Friend Shared Sub SetBottomPanel(ByVal f As PMTMain, ByVal value As ToolStripPanel)
        f.BottomToolStripPanel = value
    End Sub

    Friend Shared Function GetTopPanel(ByVal f As PMTMain) As ToolStripPanel
        Return f.TopToolStripPanel
    End Function

    Friend Shared Sub SetTopPanel(ByVal f As PMTMain, ByVal value As ToolStripPanel)
        f.TopToolStripPanel = value
    End Sub

    Friend Shared Function GetRightPanel(ByVal f As PMTMain) As ToolStripPanel
        Return f.RightToolStripPanel
    End Function

    Friend Shared Sub SetRightPanel(ByVal f As PMTMain, ByVal value As ToolStripPanel)
        f.RightToolStripPanel = value
    End Sub

    Friend Shared Function GetLeftPanel(ByVal f As PMTMain) As ToolStripPanel
        Return f.LeftToolStripPanel
    End Function

    Friend Shared Sub SetLeftPanel(ByVal f As PMTMain, ByVal value As ToolStripPanel)
        f.LeftToolStripPanel = value
    End Sub

    Friend Shared Function GetContentPanel(ByVal f As PMTMain) As ToolStripContentPanel
        Return f.ContentPanel
    End Function

    Friend Shared Sub SetContentPanel(ByVal f As PMTMain, ByVal value As ToolStripContentPanel)
        f.ContentPanel = value
    End Sub

    Friend Shared Function GetFavoritesMenuItem(ByVal f As PMTMain) As ToolStripMenuItem
        Return f.FavoritenToolStripMenuItem
    End Function

    Friend Shared Sub SetFavoritesMenuItem(ByVal f As PMTMain, ByVal value As ToolStripMenuItem)
        f.FavoritenToolStripMenuItem = value
    End Sub

    Friend Shared Function GetSizerControl(ByVal f As PMTMain) As C1.Win.C1Sizer.C1Sizer
        Return f.C1Sizer1
    End Function

    Friend Shared Sub SetSizerControl(ByVal f As PMTMain, ByVal value As C1.Win.C1Sizer.C1Sizer)
        f.C1Sizer1 = value
    End Sub

    Friend Shared Function GetTileControl(ByVal f As PMTMain) As C1.Win.C1Tile.C1TileControl
        Return f.C1TileControl1
    End Function

    Friend Shared Sub SetTileControl(ByVal f As PMTMain, ByVal value As C1.Win.C1Tile.C1TileControl)
        f.C1TileControl1 = value
    End Sub

    Friend Shared Function GetSiteGroup(ByVal f As PMTMain) As C1.Win.C1Tile.Group
        Return f.Standortplanung
    End Function

    Friend Shared Sub SetSiteGroup(ByVal f As PMTMain, ByVal value As C1.Win.C1Tile.Group)
        f.Standortplanung = value
    End Sub

    Friend Shared Function GetTile1(ByVal f As PMTMain) As C1.Win.C1Tile.Tile
        Return f.Tile1
    End Function

    Friend Shared Sub SetTile1(ByVal f As PMTMain, ByVal value As C1.Win.C1Tile.Tile)
        f.Tile1 = value
    End Sub

    Friend Shared Function GetTile2(ByVal f As PMTMain) As C1.Win.C1Tile.Tile
        Return f.Tile2
    End Function

    Friend Shared Sub SetTile2(ByVal f As PMTMain, ByVal value As C1.Win.C1Tile.Tile)
        f.Tile2 = value
    End Sub

    Friend Shared Function GetTile3(ByVal f As PMTMain) As C1.Win.C1Tile.Tile
        Return f.Tile3
    End Function

    Friend Shared Sub SetTile3(ByVal f As PMTMain, ByVal value As C1.Win.C1Tile.Tile)
        f.Tile3 = value
    End Sub

    Friend Shared Function GetSubgroupTemplate(ByVal f As PMTMain) As C1.Win.C1Tile.Template
        Return f.SubgroupTemplate
    End Function

    Friend Shared Sub SetSubgroupTemplate(ByVal f As PMTMain, ByVal value As C1.Win.C1Tile.Template)
        f.SubgroupTemplate = value
    End Sub

    Friend Shared Function GetMapImageTemplate(ByVal f As PMTMain) As C1.Win.C1Tile.Template
        Return f.mapImgTemplate
    End Function

    Friend Shared Sub SetMapImageTemplate(ByVal f As PMTMain, ByVal value As C1.Win.C1Tile.Template)
        f.mapImgTemplate = value
    End Sub

    Friend Shared Function GetSaveDialog(ByVal f As PMTMain) As SaveFileDialog
        Return f.SaveFileDialog1
    End Function

    Friend Shared Sub SetSaveDialog(ByVal f As PMTMain, ByVal value As SaveFileDialog)
        f.SaveFileDialog1 = value
    End Sub

    Friend Shared Function GetOpenFileDialog(ByVal f As PMTMain) As OpenFileDialog
        Return f.OpenFileDialog1
    End Function

    Friend Shared Sub SetOpenFileDialog(ByVal f As PMTMain, ByVal value As OpenFileDialog)
        f.OpenFileDialog1 = value
    End Sub

    Friend Shared Function GetPanel1(ByVal f As PMTMain) As Panel
        Return f.Panel1
    End Function

    Friend Shared Sub SetPanel1(ByVal f As PMTMain, ByVal value As Panel)
        f.Panel1 = value
    End Sub

#End Region

End Class
End Namespace
