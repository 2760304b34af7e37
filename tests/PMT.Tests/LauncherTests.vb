Imports C1.Win.C1Tile

' The launcher (issue 2). A test creates PMTMain itself, so it begins behind the licence gate,
' which runs only at the program's start (My.MyApplication.OnCreateMainForm).
Public Class LauncherTests

    Private Shared Function ModuleTiles(main As PMT.PMTMain) As List(Of Tile)
        Return main.C1TileControl1.Groups.Cast(Of Group)().SelectMany(Function(g) g.Tiles.Cast(Of Tile)()).ToList()
    End Function

    <Fact>
    Public Sub LauncherShowsATilePerModule()
        TestApp.StartWithoutArguments()
        Using main As New PMT.PMTMain()
            main.Show()
            Application.DoEvents()
            Dim tiles = main.C1TileControl1.Groups(1).Tiles.Cast(Of Tile)().ToList()
            Assert.Equal(71, tiles.Count)
            Assert.Contains(tiles, Function(t) t.Text = Helpers.FlexGridHelpers.GetItemByIndex(2158))
        End Using
    End Sub

    <Fact>
    Public Sub ATileClickOpensItsModule()
        TestApp.StartWithoutArguments()
        Using main As New PMT.PMTMain()
            main.Show()
            Application.DoEvents()
            Dim opened As Form = Nothing
            Dim closer As New Timer With {.Interval = 100}
            AddHandler closer.Tick, Sub()
                                        Dim found = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) TypeOf f Is PMT.QualKon)
                                        If found IsNot Nothing Then
                                            opened = found
                                            found.Close()
                                        End If
                                    End Sub
            closer.Start()
            ModuleTiles(main).First(Function(t) t.Text = Helpers.FlexGridHelpers.GetItemByIndex(238816)).PerformClick()
            closer.Stop()
            Assert.IsType(Of PMT.QualKon)(opened)
        End Using
    End Sub

    <Fact>
    Public Sub FavouritesShowAsTilesInTheFirstGroup()
        TestApp.StartWithoutArguments()
        Dim favourite As String = Helpers.FlexGridHelpers.GetItemByIndex(238816)
        Using main As New PMT.PMTMain()
            main.Show()
            Application.DoEvents()
            Geometry.UiDefaults.Favorites.Clear()
            Geometry.UiDefaults.Favorites.Add(favourite, favourite.ToUpper())
            main.Favoritenaktualisieren()
            Dim favourites As Group = main.C1TileControl1.Groups(0)
            Assert.Equal(favourite, favourites.Tiles.Cast(Of Tile)().Single().Text)
            Geometry.UiDefaults.Favorites.Clear()
            main.Favoritenaktualisieren()
            Assert.Equal(0, main.C1TileControl1.Groups(0).Tiles.Count)
        End Using
    End Sub

    <Fact>
    Public Sub LicenceChecksRefuseWithoutAKey()
        Assert.False(Licensing2.LicenseManager.IsValidKey(Licensing2.LicenseManager.GetLicenseKey()))
        Assert.False(Licensing2.LicenseManager.GetLicensed())
        Assert.False(Cryptography2.KeyCipher.IsValid("not a signed key"))
        ' The dongle check finds no dongle.
        Assert.False(CBool(PMT.pomall.checkbox()))
    End Sub
End Class
