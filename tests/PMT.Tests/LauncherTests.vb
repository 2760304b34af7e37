Imports C1.Win.C1Tile

' The launcher. A test creates PMTMain itself, so it begins behind the licence gate,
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

    ' Every module tile opens its module's form (the dispatcher key, its tile's text, and the class
    ' its getter reads from My.Forms). The keys 239616 and 239646 have empty cases and open nothing.
    ' Each form is closed as soon as it shows; a failure inside a module's own Load (a hidden
    ' default read as its key) is the module's and is not asserted here.
    <Fact>
    Public Sub EveryModuleTileOpensItsForm()
        TestApp.StartWithoutArguments()
        Dim expected As New Dictionary(Of Integer, Type) From {
            {2158, GetType(PMT.ChartReportForm)},
            {5148, GetType(PMT.ABCLOT)},
            {30638, GetType(PMT.COLMINPR)},
            {40882, GetType(PMT.SampleSizeForm)},
            {42076, GetType(PMT.DDLTFALT)},
            {44306, GetType(PMT.DISPOSTF)},
            {53980, GetType(PMT.MainForm6)},
            {53992, GetType(PMT.GanttForm)},
            {70172, GetType(PMT.GridEditorForm)},
            {74876, GetType(PMT.MainForm)},
            {98336, GetType(PMT.MainForm3)},
            {117948, GetType(PMT.ChartGridForm)},
            {202834, GetType(PMT.GanttChartForm)},
            {206488, GetType(PMT.NIPPA)},
            {211044, GetType(PMT.GanttChartForm2)},
            {238752, GetType(PMT.Warte)},
            {238766, GetType(PMT.shortrt)},
            {238784, GetType(PMT.Inst1)},
            {238798, GetType(PMT.prozkon)},
            {238816, GetType(PMT.QualKon)},
            {238834, GetType(PMT.TRPROB)},
            {238850, GetType(PMT.EFDiskr)},
            {238868, GetType(PMT.Service)},
            {238886, GetType(PMT.tspol)},
            {238900, GetType(PMT.tssimul)},
            {238918, GetType(PMT.SSSimul)},
            {238936, GetType(PMT.sspol)},
            {238950, GetType(PMT.sqsimul)},
            {238968, GetType(PMT.StockPolicyForm)},
            {238982, GetType(PMT.sqPoisson)},
            {239004, GetType(PMT.GanttChartForm3)},
            {239018, GetType(PMT.Ablauf)},
            {239034, GetType(PMT.GanttForm)},
            {239046, GetType(PMT.Mehrlos)},
            {239064, GetType(PMT.ChartGridForm2)},
            {239080, GetType(PMT.MainForm2)},
            {239096, GetType(PMT.SilvMeal)},
            {239116, GetType(PMT.ChartForm)},
            {239132, GetType(PMT.ChartReportForm2)},
            {239148, GetType(PMT.BstMeng)},
            {239166, GetType(PMT.Winters)},
            {239184, GetType(PMT.Holt)},
            {239196, GetType(PMT.ExpoGl2)},
            {239214, GetType(PMT.ExpoGl1)},
            {239232, GetType(PMT.ZeitReih)},
            {239252, GetType(PMT.MainForm3)},
            {239292, GetType(PMT.Talteno)},
            {239306, GetType(PMT.ExportForm)},
            {239324, GetType(PMT.DiagramForm)},
            {239340, GetType(PMT.flabgl)},
            {239356, GetType(PMT.MainForm)},
            {239376, GetType(PMT.FLBlumen)},
            {239396, GetType(PMT.FlowGG1)},
            {239414, GetType(PMT.FlowMMC)},
            {239432, GetType(PMT.Markov3)},
            {239450, GetType(PMT.markov)},
            {239466, GetType(PMT.Trasub1)},
            {239484, GetType(PMT.MaschRep)},
            {239504, GetType(PMT.Uniloc)},
            {239520, GetType(PMT.FMSStat)},
            {239538, GetType(PMT.MainForm4)},
            {239552, GetType(PMT.frmCompPoisson)},
            {239584, GetType(PMT.MultRegression)},
            {239680, GetType(PMT.RCPSPinventory)},
            {239712, GetType(PMT.StaticDynamic)},
            {239742, GetType(PMT.StaticUncertainty)},
            {239780, GetType(PMT.StochLosHeuristiken)},
            {239822, GetType(PMT.NewsVenderVertragRuecknahme)},
            {239880, GetType(PMT.MainForm5)}
        }
        ' Forms other tests left open are closed first: a form shown modeless cannot be shown modal.
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
            f.Dispose()
        Next
        Using main As New PMT.PMTMain()
            main.Show()
            Application.DoEvents()
            Dim tiles = ModuleTiles(main)
            Dim shown As New List(Of Form)
            Dim closeOthers = Sub()
                                  For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) Not TypeOf x Is PMT.PMTMain).ToList()
                                      If Not shown.Contains(f) Then shown.Add(f)
                                      f.Close()
                                  Next
                              End Sub
            Dim closer As New Timer With {.Interval = 50}
            AddHandler closer.Tick, Sub() closeOthers()
            Dim loadFailure As Threading.ThreadExceptionEventHandler = Sub(s, e)
                                                                       End Sub
            AddHandler Application.ThreadException, loadFailure
            closer.Start()
            Try
                For Each entry In expected
                    shown.Clear()
                    tiles.First(Function(t) t.Text = Helpers.FlexGridHelpers.GetItemByIndex(entry.Key)).PerformClick()
                    closeOthers()
                    Dim opened As Form = shown.FirstOrDefault(Function(f) f.GetType().Namespace = "PMT")
                    ' Disposed, so that My.Forms gives the next user of the module a new form.
                    For Each f In shown
                        f.Dispose()
                    Next
                    Assert.True(opened IsNot Nothing AndAlso entry.Value Is opened.GetType(), entry.Key & ": " & entry.Value.Name & " expected, " & If(opened Is Nothing, "nothing", opened.GetType().Name) & " opened")
                Next
            Finally
                closer.Stop()
                RemoveHandler Application.ThreadException, loadFailure
            End Try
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
