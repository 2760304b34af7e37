' Click handlers for the main window's commands, each either resolving a form from the default
' screen object and displaying it, or looking up a text item and passing it to a process launcher.
' Every form getter receives the value of GetDefaultScreen(), so dialogs come through that one
' object rather than being constructed here. Most handlers pass the form together with Me to
' ShowFormDialog, while the Inst1 and Optionen handlers call ShowDialogForm with the form alone.
' The three RunGuarded handlers wrap their launch in Try blocks with an empty Catch, so a failure
' ends the click without any message.
Namespace PMT
    Partial Public Class PMTMain
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Has no body, so any event routed to this handler leaves the window unchanged.
        ''' </summary>
        Private Sub HandleEmptyClick(sender As Object, e As EventArgs)
        End Sub

        Private Sub HandleCommand01Click(sender As Object, e As EventArgs)
            ' GetDefaultScreen() is evaluated afresh on each click and the form getter is applied
            ' to its result; every HandleCommand handler below follows this pattern, differing
            ' only in the getter.
            ShowFormDialog(GetFlowGg1(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand02Click(sender As Object, e As EventArgs)
            ' Unlike its neighbours, this handler calls ShowDialogForm with no second argument, so
            ' Me is not passed along as it is to ShowFormDialog.
            ShowDialogForm(GetInst1(GetDefaultScreen()))
        End Sub

        Private Sub HandleCommand03Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetJohn2(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand04Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetTalteno(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand05Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetFmsMva(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand06Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetFlmm1Bl(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand07Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetFlowMmc(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand08Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetMpm0(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand09Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetDisposTf(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand10Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetMultRegression(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand11Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetNeh(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand12Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetNehNoPerturb(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand13Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetCommand13Form(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand14Click(sender As Object, e As EventArgs)
            ' Page 0 of the Optionen form's tab control is selected before the form is shown, so
            ' the dialog opens on that page. Swapping the two statements would run the selection
            ' only after the display call has returned.
            SetTabIndex(GetTabControl(GetOptionen(GetDefaultScreen())), 0)
            ShowDialogForm(GetOptionen(GetDefaultScreen()))
        End Sub

        Private Sub HandleCommand15Click(sender As Object, e As EventArgs)
            ' Same steps as the previous handler on the same Optionen dialog, but index 1 selects
            ' the second tab page.
            SetTabIndex(GetTabControl(GetOptionen(GetDefaultScreen())), 1)
            ShowDialogForm(GetOptionen(GetDefaultScreen()))
        End Sub

        Private Sub HandleCommand16Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetPlsp(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand17Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetSchedule(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand18Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetMachineReport(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand19Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetQualKon(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand20Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetProzkon(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand21Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetWarte(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand22Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetCommand22Form(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand23Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetTsPol(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand24Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetTsSimul(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand25Click(sender As Object, e As EventArgs)
            ' The only handler whose form getter is qualified with Helpers.FlexGridHelpers rather
            ' than called unqualified; it still receives the default screen object.
            ShowFormDialog(Helpers.FlexGridHelpers.GetService(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand26Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetSilvMeal(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand27Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetMainForm(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand28Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetFrmSnp(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand29Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetFrmSnp2(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand30Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetSqPolicy(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand31Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetSqSimul(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand32Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetSsPol(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand33Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetSsSimul(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand34Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetFmsStatus(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand35Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetHolt(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand36Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetWinters(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand37Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetTimeRange(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand38Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetTrasub(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand39Click(sender As Object, e As EventArgs)
            ShowFormDialog(GetMarkov(GetDefaultScreen()), Me)
        End Sub

        Private Sub RunGuardedCommand01Click(sender As Object, e As EventArgs)
            Try
                ' The argument is a text item looked up by numeric index and given straight to
                ' StartProcess2; any exception from either the lookup or the launch is caught and
                ' dropped.
                StartProcess2(GetItemByIndex(235986))
            Catch ex As Exception
            End Try
        End Sub

        Private Sub RunGuardedCommand02Click(sender As Object, e As EventArgs)
            Try
                Dim versionText As String = ""
                ' Builds the version part: the assembly version from the application info is
                ' turned into text, combined by FormatString with the template item at index
                ' 27322, and converted to String with CStr.
                versionText = CStr(FormatString(GetItemByIndex(27322), VersionToString(GetAssemblyVersion(GetAppInfo(GetStaticField())))))
                ' The launched text is the item at index 236330 followed directly by the version
                ' text, so the target changes with the running assembly's version. A failure in
                ' building or launching ends in the empty Catch.
                StartProcess2(ConcatStrings(GetItemByIndex(236330), versionText))
            Catch ex As Exception
            End Try
        End Sub

        Private Sub RunGuardedCommand03Click(sender As Object, e As EventArgs)
            Try
                ' Same pattern as the first guarded handler, with a different item index.
                StartProcess2(GetItemByIndex(236152))
            Catch ex As Exception
            End Try
        End Sub

        Private Sub HandleCommand40Click(sender As Object, e As EventArgs)
            ' Returns to the form pattern, showing the AboutBox1 form from the default screen with
            ' Me as the second argument.
            ShowFormDialog(GetAboutBox1(GetDefaultScreen()), Me)
        End Sub

        Private Sub HandleCommand41Click(sender As Object, e As EventArgs)
            ' Follows the same getter-plus-ShowFormDialog pattern for the Trprob form.
            ShowFormDialog(GetTrprob(GetDefaultScreen()), Me)
        End Sub
    End Class
End Namespace
