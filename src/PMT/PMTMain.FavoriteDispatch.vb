' Handles clicks on favourites tiles by turning the clicked tile's caption into an internal
' identifier and opening the window that belongs to it. On each click it first rebuilds the shared
' Helpers.FlexGridHelpers.Tokens dictionary from the shared Handlers table, using the elements of
' Geometry.UiDefaults.KeyList as lookup keys. In that dictionary each upper-cased third value maps
' to an upper-cased second value. The upper-cased tile text is then looked up there, and the
' result is compared against the strings returned by GetItemByIndex. The matching case passes
' GetDefaultScreen() to a factory and shows what the factory returns, mostly through
' ShowDialogForm.
Namespace PMT
    Partial Public Class PMTMain
        Inherits System.Windows.Forms.Form

        '*****************************************
        'Ereignisprozeduren Favoriten-Liste

        '*****************************************

        Public Sub FavoritenItem_Click(sender As Object, e As EventArgs)

            ' FormName holds the upper-cased tile caption, and ConvertedName holds the identifier
            ' that Tokens maps that caption to.
            Dim FormName As String
            Dim ConvertedName As String
            Dim Index As Integer
            ' These are typed Object because they receive ToUpperString results, which pass
            ' through ToStringValue and CStr before they become dictionary strings.
            Dim KeyObject As Object
            Dim ValueObject As Object

            ' A new instance replaces the old one on every click, so the table reflects the
            ' Handlers contents at click time, and any other reader of Tokens sees the rebuilt
            ' instance afterwards.
            Helpers.FlexGridHelpers.Tokens = New Dictionary(Of String, String)
            ' Only elements 1 through 92 of KeyList are read; element 0 and anything past 92 are
            ' ignored.
            For Index = 1 To 92
                ' The Try sits inside the loop, so one failing entry is skipped without stopping
                ' the rest. A failure can come from the array cast, an index past the end, the
                ' Handlers lookup, or a duplicate key in Add. Because Add throws on a duplicate
                ' key, the first entry wins: if two handlers have third values "Abc" and "ABC",
                ' both become "ABC" and only the first is kept.
                Try
                    Dim Entry As New Helpers.FlexGridHelpers.StartupState
                    ' The KeyList element is upper-cased before it is used as the Handlers key,
                    ' and any exception from this lookup ends the current iteration.
                    Entry = Helpers.FlexGridHelpers.Handlers(CStr(ToUpperString(CType(Geometry.UiDefaults.KeyList, Object())(Index))))
                    ' The third value becomes the key and the second value becomes the value, so
                    ' Tokens translates a caption into the identifier tested below. Both are
                    ' upper-cased so that the upper-cased caption on the click matches regardless
                    ' of the case stored in Handlers.
                    KeyObject = ToUpperString(Entry.ThirdValue)
                    ValueObject = ToUpperString(Entry.SecondValue)
                    Helpers.FlexGridHelpers.Tokens.Add(CStr(ToStringValue(KeyObject)), CStr(ToStringValue(ValueObject)))
                Catch ex As Exception
                End Try
            Next

            ' The sender must be a C1 Tile. Any other sender makes CType throw here, outside any
            ' Try. For example, a caption of "Abc Lot" becomes "ABC LOT" before the lookup.
            FormName = CStr(ToUpperString(GetTileText(CType(sender, C1.Win.C1Tile.Tile))))

            ' A caption with no entry makes the Dictionary indexer throw KeyNotFoundException.
            ' That exception is swallowed, and ConvertedName is left without a value from this
            ' lookup.
            Try
                ConvertedName = Helpers.FlexGridHelpers.Tokens(FormName)
            Catch ex As Exception
            End Try

            ' The case labels are evaluated top to bottom, each calling GetItemByIndex, and only
            ' the first match runs. There is no Case Else, so a name that matches no label opens
            ' nothing.
            Select Case ConvertedName
                Case GetItemByIndex(2158)
                    ' Each branch follows the same pattern: the screen from GetDefaultScreen() is
                    ' passed to a form factory, and the returned form goes to ShowDialogForm.
                    ShowDialogForm(GetAbc(GetDefaultScreen()))

                Case GetItemByIndex(5148)
                    ShowDialogForm(GetAbcLot(GetDefaultScreen()))

                Case GetItemByIndex(30638)
                    ShowDialogForm(GetColMinPr(GetDefaultScreen()))

                Case GetItemByIndex(40882)
                    ShowDialogForm(GetDdlt(GetDefaultScreen()))

                Case GetItemByIndex(42076)
                    ShowDialogForm(GetDdlTfalt(GetDefaultScreen()))

                Case GetItemByIndex(44306)
                    ShowDialogForm(GetDisposTf(GetDefaultScreen()))

                Case GetItemByIndex(53980)
                    ShowDialogForm(GetMpm0(GetDefaultScreen()))

                Case GetItemByIndex(53992)
                    ShowDialogForm(GetMpm1(GetDefaultScreen()))

                Case GetItemByIndex(70172)
                    ShowDialogForm(GetFlmm1Bl(GetDefaultScreen()))

                Case GetItemByIndex(74876)
                    ShowDialogForm(GetFmsMva(GetDefaultScreen()))

                Case GetItemByIndex(98336)
                    ShowDialogForm(GetMmsView(GetDefaultScreen()))

                Case GetItemByIndex(117948)
                    ShowDialogForm(GetHpprGr(GetDefaultScreen()))

                Case GetItemByIndex(202834)
                    ShowDialogForm(GetNeh(GetDefaultScreen()))

                Case GetItemByIndex(206488)
                    ShowDialogForm(GetFavoriteForm1(GetDefaultScreen()))

                Case GetItemByIndex(211044)
                    ShowDialogForm(GetPlsp(GetDefaultScreen()))

                Case GetItemByIndex(238752)
                    ShowDialogForm(GetWarte(GetDefaultScreen()))

                Case GetItemByIndex(238766)
                    ShowDialogForm(GetShortRt(GetDefaultScreen()))

                Case GetItemByIndex(238784)
                    ShowDialogForm(GetInst1(GetDefaultScreen()))

                Case GetItemByIndex(238798)
                    ShowDialogForm(GetProzkon(GetDefaultScreen()))

                Case GetItemByIndex(238816)
                    ShowDialogForm(GetQualKon(GetDefaultScreen()))

                Case GetItemByIndex(238834)
                    ShowDialogForm(GetTrprob(GetDefaultScreen()))

                Case GetItemByIndex(238850)
                    ShowDialogForm(GetEfDiskr(GetDefaultScreen()))

                Case GetItemByIndex(238868)
                    ' Named in full: inside a form, GetService alone is Component.GetService(Type).
                    ShowDialogForm(Helpers.FlexGridHelpers.GetService(GetDefaultScreen()))

                Case GetItemByIndex(238886)
                    ShowDialogForm(GetTsPol(GetDefaultScreen()))

                Case GetItemByIndex(238900)
                    ShowDialogForm(GetTsSimul(GetDefaultScreen()))

                Case GetItemByIndex(238918)
                    ShowDialogForm(GetSsSimul(GetDefaultScreen()))

                Case GetItemByIndex(238936)
                    ShowDialogForm(GetSsPol(GetDefaultScreen()))

                Case GetItemByIndex(238950)
                    ShowDialogForm(GetSqSimul(GetDefaultScreen()))

                Case GetItemByIndex(238968)
                    ShowDialogForm(GetSqPolicy(GetDefaultScreen()))

                Case GetItemByIndex(238982)
                    ShowDialogForm(GetSqPoisson(GetDefaultScreen()))

                Case GetItemByIndex(239004)
                    ShowDialogForm(GetJohn2(GetDefaultScreen()))

                Case GetItemByIndex(239018)
                    ShowDialogForm(GetSchedule(GetDefaultScreen()))

                Case GetItemByIndex(239034)
                    ShowDialogForm(GetFavoriteForm2(GetDefaultScreen()))

                Case GetItemByIndex(239046)
                    ShowDialogForm(GetMehrlos(GetDefaultScreen()))

                Case GetItemByIndex(239064)
                    ShowDialogForm(GetKarGg1(GetDefaultScreen()))

                Case GetItemByIndex(239080)
                    ShowDialogForm(GetFavoriteForm3(GetDefaultScreen()))

                Case GetItemByIndex(239096)
                    ShowDialogForm(GetSilvMeal(GetDefaultScreen()))

                Case GetItemByIndex(239116)
                    ShowDialogForm(GetDynLex(GetDefaultScreen()))

                Case GetItemByIndex(239132)
                    ShowDialogForm(GetLosKon(GetDefaultScreen()))

                Case GetItemByIndex(239148)
                    ShowDialogForm(GetBstMeng(GetDefaultScreen()))

                Case GetItemByIndex(239166)
                    ShowDialogForm(GetWinters(GetDefaultScreen()))

                Case GetItemByIndex(239184)
                    ShowDialogForm(GetHolt(GetDefaultScreen()))

                Case GetItemByIndex(239196)
                    ShowDialogForm(GetExpoGl2(GetDefaultScreen()))

                Case GetItemByIndex(239214)
                    ShowDialogForm(GetExpoSetting(GetDefaultScreen()))

                Case GetItemByIndex(239232)
                    ShowDialogForm(GetTimeRange(GetDefaultScreen()))

                Case GetItemByIndex(239252)
                    ShowDialogForm(GetMmsView(GetDefaultScreen()))

                Case GetItemByIndex(239292)
                    ShowDialogForm(GetTalteno(GetDefaultScreen()))

                Case GetItemByIndex(239306)
                    ShowDialogForm(GetFrmSnp2(GetDefaultScreen()))

                Case GetItemByIndex(239324)
                    ShowDialogForm(GetFrmSnp(GetDefaultScreen()))

                Case GetItemByIndex(239340)
                    ShowDialogForm(GetFlabgl(GetDefaultScreen()))

                Case GetItemByIndex(239356)
                    ShowDialogForm(GetMainForm(GetDefaultScreen()))

                Case GetItemByIndex(239376)
                    ShowDialogForm(GetFlBlumen(GetDefaultScreen()))

                Case GetItemByIndex(239396)
                    ShowDialogForm(GetFlowGg1(GetDefaultScreen()))

                Case GetItemByIndex(239414)
                    ShowDialogForm(GetFlowMmc(GetDefaultScreen()))

                Case GetItemByIndex(239432)
                    ShowDialogForm(GetMarkov3(GetDefaultScreen()))

                Case GetItemByIndex(239450)
                    ShowDialogForm(GetMarkov(GetDefaultScreen()))

                Case GetItemByIndex(239466)
                    ShowDialogForm(GetTrasub(GetDefaultScreen()))

                Case GetItemByIndex(239484)
                    ShowDialogForm(GetMachineReport(GetDefaultScreen()))

                Case GetItemByIndex(239504)
                    ' This branch differs from the others: the factory result is shown through
                    ' ShowControl instead of ShowDialogForm.
                    ShowControl(GetUnitLocation(GetDefaultScreen()))

                Case GetItemByIndex(239520)
                    ShowDialogForm(GetFmsStatus(GetDefaultScreen()))

                Case GetItemByIndex(239538)
                    ShowDialogForm(GetSfLp1(GetDefaultScreen()))

                Case GetItemByIndex(239552)
                    ShowDialogForm(GetFrmCompPoisson(GetDefaultScreen()))

                Case GetItemByIndex(239584)
                    ShowDialogForm(GetMultRegression(GetDefaultScreen()))

                Case GetItemByIndex(239616)

                Case GetItemByIndex(239646)

                Case GetItemByIndex(239680)
                    ShowDialogForm(GetRcpspInventory(GetDefaultScreen()))

                Case GetItemByIndex(239712)
                    ShowDialogForm(GetStaticDynamic(GetDefaultScreen()))

                Case GetItemByIndex(239742)
                    ShowDialogForm(GetFavoriteForm4(GetDefaultScreen()))

                Case GetItemByIndex(239780)
                    ShowDialogForm(GetStochLosHeuristiken(GetDefaultScreen()))

                Case GetItemByIndex(239822)
                    ShowDialogForm(GetNewsVendorReturn(GetDefaultScreen()))

                Case GetItemByIndex(239880)
                    ' This is the last label. It is reached only after every earlier label has
                    ' been evaluated without a match.
                    ShowDialogForm(GetCwvrp(GetDefaultScreen()))

            End Select
            ' The handler ends once the chosen branch returns. No state other than the rebuilt
            ' Tokens dictionary is kept from this click.
            Return
        End Sub

    End Class
End Namespace
