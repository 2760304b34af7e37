' Handles the main window's menu and window events. Most handlers get a form for the default
' screen from a Get function and pass it to ShowFormDialog with this window as the second
' argument. Other handlers close this window, reload XML settings, record the window bounds, start
' external processes, or check the installed version against one read from a downloaded page.
' Fragen runs the license checks and ends the whole application when a license check fails. Most
' handlers that start processes or show help discard their exceptions, so a failure there leaves
' the window as it was with no message.
Namespace PMT
    Partial Public Class PMTMain
        Inherits Form

        ''' <summary>
        ''' This handler has no body, so the event it is attached to does nothing here; the other
        ''' empty Idle handlers are the same.
        ''' </summary>
        Private Sub OnLoadIdle(sender As Object, e As EventArgs)
        End Sub

        Private Sub ShowSfLp1(sender As Object, e As EventArgs)
            ' Opens the form that GetSfLp1 builds for the default screen, with this window passed
            ' as the second argument; the other Show handlers below follow the same pattern with
            ' their own getters.
            ShowFormDialog(GetSfLp1(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowWarte(sender As Object, e As EventArgs)
            ShowFormDialog(GetWarte(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowOptionsDialog(sender As Object, e As EventArgs)
            ' Unlike the other Show handlers, this one uses ShowDialogForm and passes no owner
            ' argument.
            ShowDialogForm(GetOptionen(GetDefaultScreen()))
        End Sub

        Private Sub ShowTrprob(sender As Object, e As EventArgs)
            ShowFormDialog(GetTrprob(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowCwvrp(sender As Object, e As EventArgs)
            ShowFormDialog(GetCwvrp(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowDdlt(sender As Object, e As EventArgs)
            ShowFormDialog(GetDdlt(GetDefaultScreen()), Me)
        End Sub

        Private Sub ReloadSettings(sender As Object, e As EventArgs)
            ' Reads the XML settings again through ParseXmlSettings.
            ParseXmlSettings()
        End Sub

        Private Sub CloseMainForm(sender As Object, e As EventArgs)
            ' CloseMainForm2 and CloseMainForm3 do the same thing, so any of them can be attached
            ' to a close command.
            CloseForm(Me)
        End Sub

        Private Sub ShowProzkon(sender As Object, e As EventArgs)
            ShowFormDialog(GetProzkon(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowQualKon(sender As Object, e As EventArgs)
            ShowFormDialog(GetQualKon(GetDefaultScreen()), Me)
        End Sub

        Private Sub OpenWebLink2(sender As Object, e As EventArgs)
            ' Any exception from StartProcess2 is caught and dropped, so a failed launch shows no
            ' message.
            Try
                StartProcess2("")
            Catch ex As Exception
            End Try
        End Sub

        Private Sub ShowHelpTopic(sender As Object, e As EventArgs)
            Try
                ' When FlexGridHelpers is ready, the topic path is HelpFilePath joined with
                ' ColorNames(10000). Otherwise the fallback UiDefaults.ContentTopic is used. An
                ' exception, such as an index outside ColorNames, is swallowed.
                If Helpers.FlexGridHelpers.IsReady Then
                    Dim helpPath As String = CStr(Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(10000))
                    ' The two arguments select the ShowHelpTopic(Form, String) overload, so this
                    ' handler does not call itself.
                    ShowHelpTopic(Me, helpPath)
                Else
                    ShowHelpTopic(Me, Geometry.UiDefaults.ContentTopic)
                End If
            Catch ex As Exception
            End Try
        End Sub

        Private Sub OpenVersionLink(sender As Object, e As EventArgs)
            Try
                Dim versionText As String = ""
                ' Formats the assembly version through VersionToString and FormatString, then
                ' appends it to the argument given to StartProcess2.
                versionText = CStr(FormatString("", VersionToString(GetAssemblyVersion(GetAppInfo(GetStaticField())))))
                StartProcess2("" & versionText)
            Catch ex As Exception
            End Try
        End Sub

        Private Sub OpenWebLink3(sender As Object, e As EventArgs)
            Try
                StartProcess2("")
            Catch ex As Exception
            End Try
        End Sub

        Private Sub ShowShortRt(sender As Object, e As EventArgs)
            ShowFormDialog(GetShortRt(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowFrmSnp2(sender As Object, e As EventArgs)
            ShowFormDialog(GetFrmSnp2(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowAboutBox(sender As Object, e As EventArgs)
            ShowFormDialog(GetAboutBox1(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowPlsp(sender As Object, e As EventArgs)
            ShowFormDialog(GetPlsp(GetDefaultScreen()), Me)
        End Sub

        ''' <summary>
        ''' A normal return always leaves Ergebnis True. Each path that sets False either ends the
        ''' application with End or is followed by a later assignment of True. An exception in the
        ''' first block is swallowed and control falls through to the second check. An exception in
        ''' the second block ends the application.
        ''' </summary>
        Public Sub Fragen(ByRef Ergebnis As Boolean)
            Try
                Call CheckLicenseA()
                If CheckLicenseA() Then
                    ' A negative result from CompareDates for the license date against today sets
                    ' False. On every path that returns normally, this value is later replaced by
                    ' True.
                    If CompareDates(GetLicenseDate(), GetToday()) < 0 Then
                        Ergebnis = False
                    End If
                End If

                If Geometry.UiDefaults.ShowSplash Then
                    ' With ShowSplash set, a passing CheckLicenseB returns at once with True, and
                    ' the second block does not run.
                    If CheckLicenseB() Then
                        Ergebnis = True
                        Exit Sub
                    End If

                    ' After the license dialog closes, End stops the application, so the
                    ' assignment above it is never seen by a caller.
                    ShowFormDialog(GetLizenzDialog(GetDefaultScreen()), Me)
                    Ergebnis = False
                    End
                End If
            Catch ex As Exception
            End Try

            Try
                ' Reached when ShowSplash is false or when the first block threw. A failing
                ' CheckLicenseB shows the license dialog through ShowDialogForm, then ends the
                ' application.
                If Not CheckLicenseB() Then
                    ShowDialogForm(GetLizenzDialog(GetDefaultScreen()))
                    Ergebnis = False
                    End
                Else
                    Ergebnis = True
                End If
            Catch ex As Exception
                End
            End Try
        End Sub

        Private Sub OnTimerIdle(sender As Object, e As EventArgs)
        End Sub

        Private Sub OnPanelIdle(sender As Object, e As EventArgs)
        End Sub

        Private Sub OpenLocalizedLink(sender As Object, e As EventArgs)
            Dim pageAddress As String = Nothing
            Try
                ' The address passed to StartProcess2 depends on the name of the parent culture of
                ' Localization.SharedState.SharedSlot001. Exceptions from the lookup or the launch
                ' are dropped.
                If CStr(GetCultureName(GetParentCulture(Localization.SharedState.SharedSlot001))) <> "" Then
                    pageAddress = ""
                Else
                    pageAddress = ""
                End If
                StartProcess2(pageAddress)
            Catch ex As Exception
            End Try
        End Sub

        Private Sub OnResizeIdle(sender As Object, e As EventArgs)
        End Sub

        Private Sub ShowKanban(sender As Object, e As EventArgs)
            ShowFormDialog(GetKanban(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowConWip(sender As Object, e As EventArgs)
            ShowFormDialog(GetConWip(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowStaticDynamic(sender As Object, e As EventArgs)
            ShowFormDialog(GetStaticDynamic(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowStaticUncertainty(sender As Object, e As EventArgs)
            ' Opens the form returned by GetReportFifteenForm.
            ShowFormDialog(GetReportFifteenForm(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowStaticUncertaintyRollend(sender As Object, e As EventArgs)
            ShowFormDialog(GetStaticUncertaintyRollend(GetDefaultScreen()), Me)
        End Sub

        ' Compares the published version with the installed one
        Private Sub CheckForNewVersion(sender As Object, e As EventArgs)
            Dim pageAddress As String = Nothing, localVersion As String = Nothing
            pageAddress = ""
            Try
                ' The online version is the text strictly between the two markers found by a
                ' case-sensitive binary search. Mid is 1-based, so for startPos 10 and endPos 16
                ' it takes 5 characters, from position 11 through 15.
                Dim page As Object = DownloadWebPage(pageAddress)
                Dim startPos As Integer = FindSubstring(page, "", CompareMethod.Binary)
                Dim endPos As Integer = FindSubstring(page, "", CompareMethod.Binary)
                Dim onlineVersion As String = CStr(SubstringMid(page, startPos + 1, endPos - startPos - 1))
                localVersion = CStr(VersionToString(GetAssemblyVersion(GetAppInfo(GetStaticField()))))

                Dim onlineVer As Version = Nothing, localVer As Version = Nothing
                Dim isNewer As Boolean
                ' When both strings parse as System.Version, the comparison is numeric by
                ' component, so 1.10.0 counts as newer than 1.9.0. Otherwise the strings
                ' themselves are compared, and under character ordering "1.10" sorts before "1.9".
                If Version.TryParse(onlineVersion, onlineVer) AndAlso Version.TryParse(localVersion, localVer) Then
                    isNewer = onlineVer > localVer
                Else
                    isNewer = onlineVersion > localVersion
                End If

                If isNewer Then
                    ShowMessageBox(Localization.SharedState.NewVersionText & "" & onlineVersion & "", MsgBoxStyle.Information, GetFormText(Me))
                Else
                    ShowMessageBox(Localization.SharedState.CurrentVersionText & "" & localVersion & "", MsgBoxStyle.Information, GetFormText(Me))
                End If
            Catch ex As Exception
                ' A failure in the download, the marker search, the substring or the comparison
                ' shows a single information box instead of propagating.
                ShowMessageBox("", MsgBoxStyle.Information, GetFormText(Me))
            End Try
        End Sub

        Private Sub ShowStochLosHeuristiken(sender As Object, e As EventArgs)
            ShowFormDialog(GetStochLosHeuristiken(GetDefaultScreen()), Me)
        End Sub

        Private Sub OnClosingIdle(sender As Object, e As EventArgs)
        End Sub

        Private Sub ShowSqPoisson(sender As Object, e As EventArgs)
            ShowFormDialog(GetSqPoisson(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowStaticWarte(sender As Object, e As EventArgs)
            ShowFormDialog(GetStaticWarte(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowTrprob2(sender As Object, e As EventArgs)
            ' Opens the same form as ShowTrprob; ShowDdlt2, ShowShortRt2 and ShowSfLp1Again
            ' likewise repeat their earlier handlers.
            ShowFormDialog(GetTrprob(GetDefaultScreen()), Me)
        End Sub

        Private Sub OnLayoutIdle(sender As Object, e As EventArgs)
        End Sub

        Private Sub StoreWindowBounds(sender As Object, e As EventArgs)
            ' Copies this window's current size and location into the shared UiDefaults fields, so
            ' they hold the bounds from the last time this handler ran.
            Geometry.UiDefaults.LargeSize = GetFormSize(Me)
            Geometry.UiDefaults.OriginPoint = GetFormLocation(Me)
        End Sub

        Private Sub OpenWebLink(sender As Object, e As EventArgs)
            Try
                StartProcess2("")
            Catch ex As Exception
            End Try
        End Sub

        Private Sub CloseMainForm2(sender As Object, e As EventArgs)
            CloseForm(Me)
        End Sub

        Private Sub OnActivatedIdle(sender As Object, e As EventArgs)
        End Sub

        Private Sub CloseMainForm3(sender As Object, e As EventArgs)
            CloseForm(Me)
        End Sub

        Private Sub ShowFlabgl(sender As Object, e As EventArgs)
            ShowFormDialog(GetFlabgl(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowSfLp1Again(sender As Object, e As EventArgs)
            ShowFormDialog(GetSfLp1(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowUnitLocation(sender As Object, e As EventArgs)
            ShowFormDialog(GetUnitLocation(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowAbc(sender As Object, e As EventArgs)
            ShowFormDialog(GetAbc(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowFlBlumen(sender As Object, e As EventArgs)
            ShowFormDialog(GetFlBlumen(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowHpprGr(sender As Object, e As EventArgs)
            ShowFormDialog(GetHpprGr(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowAbcLot(sender As Object, e As EventArgs)
            ShowFormDialog(GetAbcLot(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowColMinPr(sender As Object, e As EventArgs)
            ShowFormDialog(GetColMinPr(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowFrmCompPoisson(sender As Object, e As EventArgs)
            ShowFormDialog(GetFrmCompPoisson(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowDdlt2(sender As Object, e As EventArgs)
            ShowFormDialog(GetDdlt(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowShortRt2(sender As Object, e As EventArgs)
            ShowFormDialog(GetShortRt(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowMarkov3(sender As Object, e As EventArgs)
            ShowFormDialog(GetMarkov3(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowTransferReport(sender As Object, e As EventArgs)
            ' The getter name differs from the handler name, but the pattern is unchanged: build
            ' the form for the default screen and pass this window as the owner argument.
            ShowFormDialog(GetTransferReportForm(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowKarGg1(sender As Object, e As EventArgs)
            ShowFormDialog(GetKarGg1(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowMehrlos(sender As Object, e As EventArgs)
            ShowFormDialog(GetMehrlos(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowBstMeng(sender As Object, e As EventArgs)
            ShowFormDialog(GetBstMeng(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowLosKon(sender As Object, e As EventArgs)
            ShowFormDialog(GetLosKon(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowEfDiskr(sender As Object, e As EventArgs)
            ShowFormDialog(GetEfDiskr(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowDynLex(sender As Object, e As EventArgs)
            ShowFormDialog(GetDynLex(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowExpoSetting(sender As Object, e As EventArgs)
            ShowFormDialog(GetExpoSetting(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowExpoGl2(sender As Object, e As EventArgs)
            ShowFormDialog(GetExpoGl2(GetDefaultScreen()), Me)
        End Sub

        Private Sub ShowDdlTfalt(sender As Object, e As EventArgs)
            ShowFormDialog(GetDdlTfalt(GetDefaultScreen()), Me)
        End Sub

    End Class
End Namespace
