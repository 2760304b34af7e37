' The options dialog copies each control's value into shared settings as soon as it changes, not
' when OK is pressed. Text boxes are parsed with Val or checked with IsNumeric, and check boxes
' and radio buttons copy their Checked state into flags. The constructor fills every caption from
' the localization shared state after InitializeComponent has built the controls. Numein is a
' KeyPress filter that lets through digits, control keys and one guarded extra character.
' PythonInfo starts a process whose target comes from ResolveEntry.
Namespace PMT
Partial Public Class Optionen
    Inherits System.Windows.Forms.Form

    Public Sub PythonInfo()
        Try
            Dim strTerm As String
            If Localization.SharedState.SharedSlot001.Parent.Name <> CStr(ResolveEntry(76116)) Then
                strTerm = CStr(ResolveEntry(209898))
            Else
                strTerm = CStr(ResolveEntry(209898))
            End If
            ' Any exception from Process.Start, such as a target that cannot be started, is caught
            ' and dropped, so the method fails without a message.
            Process.Start(strTerm)
        Catch ex As Exception
        End Try
    End Sub
    Public Sub Numein(sender As Object, e As KeyPressEventArgs)
        ' Each keypress first clears the sender's error, so the warning icon only stays while the
        ' last key was rejected.
        ErrorProvider1.SetError(CType(sender, Control), "")
        ' The third case accepts the UiDefaults.DefaultValue character only when a late-bound
        ' method call on a property of the sender, given that character, returns -1.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And CallByName(CallByName(sender, CStr(ResolveEntry(2510)), CallType.Get), CStr(ResolveEntry(2522)), CallType.Method, Geometry.UiDefaults.DefaultValue) = -1)) Then
            ' Setting Handled to True drops the character from the box, and the error icon shows
            ' the OkOnly2 text.
            ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub
    Private Sub OkButtonClick(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Setting DialogResult closes a modal dialog with that result.
        Me.DialogResult = DialogResult.OK
    End Sub
    Private Sub CancelButtonClick(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        ' The values were already written by the change handlers, so Cancel closes the dialog
        ' without restoring them.
        Me.DialogResult = DialogResult.Cancel
    End Sub
    Private Sub OnTbLeftTextChanged(sender As Object, e As EventArgs) Handles tbLeft.TextChanged
        ' Val reads only the leading number, so "12abc" gives 12 and an empty box gives 0, which
        ' clearing the box writes into ColumnCount. CInt then rounds to the nearest even integer
        ' on a tie, so "2.5" gives 2.
        Geometry.UiDefaults.ColumnCount = CInt(Val(tbLeft.Text))
    End Sub
    Private Sub OnTbWidthTextChanged(sender As Object, e As EventArgs) Handles tbWidth.TextChanged
        Geometry.UiDefaults.LevelCount = CInt(Val(tbWidth.Text))
    End Sub
    Private Sub OnTbHeightTextChanged(sender As Object, e As EventArgs) Handles tbHeight.TextChanged
        Geometry.UiDefaults.SlotCount = CInt(Val(tbHeight.Text))
    End Sub
    Private Sub OnTbTopTextChanged(sender As Object, e As EventArgs) Handles tbTop.TextChanged
        ' Same parsing as tbLeft: non-numeric text is stored as 0 rather than ignored.
        Geometry.UiDefaults.BatchSize = CInt(Val(tbTop.Text))
    End Sub
    Private Sub OnRbNoneCheckedChanged(sender As Object, e As EventArgs) Handles rbNone.CheckedChanged
        ' CheckedChanged fires on unchecking as well as checking, so this flag also returns to
        ' False when rbNone loses its check.
        Geometry.UiDefaults.ScaleNoneFlag = rbNone.Checked
    End Sub
    Private Sub OnRbFitCheckedChanged(sender As Object, e As EventArgs) Handles rbFit.CheckedChanged
        Geometry.UiDefaults.ScaleToFitFlag = rbFit.Checked
    End Sub
    Private Sub OnRbMaxCheckedChanged(sender As Object, e As EventArgs) Handles rbMax.CheckedChanged
        Geometry.UiDefaults.ScaleToWidthFlag = rbMax.Checked
    End Sub
    Private Sub OnRbWidthCheckedChanged(sender As Object, e As EventArgs) Handles rbWidth.CheckedChanged
        Geometry.UiDefaults.ScaleToHeightFlag = rbWidth.Checked
    End Sub
    Private Sub OnRbHeightCheckedChanged(sender As Object, e As EventArgs) Handles rbHeight.CheckedChanged
        ' Unlike its neighbours, this handler stores into the form-level c1rbHeight and not into
        ' UiDefaults.
        c1rbHeight = rbHeight.Checked
    End Sub
    Private Sub OnRbSkalierungJaClick(sender As Object, e As EventArgs) Handles rbSkalierungJa.Click
        ' Set the radio button and the stored flag together, so the control and
        ' afSkalierung stay in step.
        rbSkalierungJa.Checked = True
        afSkalierung = True
    End Sub
    Private Sub OnRbSkalierungNeinClick(sender As Object, e As EventArgs) Handles rbSkalierungNein.Click
        ' Clearing rbSkalierungJa keeps it and afSkalierung in step, while the clicked Nein button
        ' gets its own check from the radio button's click behaviour.
        rbSkalierungJa.Checked = False
        afSkalierung = False
    End Sub
    Private Sub OnTxtMenuFontsizeTextChanged(sender As Object, e As EventArgs) Handles txtMenuFontsize.TextChanged
        ' Text that is not numeric, such as a box cleared with Backspace, leaves the previous
        ' size unchanged.
        If IsNumeric(txtMenuFontsize.Text) Then Geometry.UiDefaults.Scale10 = CSng(txtMenuFontsize.Text)
    End Sub
    Private Sub OnTxtRibbonFontsizeTextChanged(sender As Object, e As EventArgs) Handles txtRibbonFontsize.TextChanged
        If IsNumeric(txtRibbonFontsize.Text) Then Geometry.UiDefaults.Scale13 = CSng(txtRibbonFontsize.Text)
    End Sub
    Private Sub OnTxtTooltipFontsizeTextChanged(sender As Object, e As EventArgs) Handles txtTooltipFontsize.TextChanged
        If IsNumeric(txtTooltipFontsize.Text) Then Geometry.UiDefaults.Scale8 = CSng(txtTooltipFontsize.Text)
    End Sub
    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.Text = Localization.SharedState.OptionsTitle
        ' OK_Button keeps its designer caption, because only Cancel_Button's text is set here.
        Cancel_Button.Text = Localization.SharedState.CancelCaption
        GroupBox8.Text = Localization.SharedState.GroupBox8Caption
        TabPage1.Text = Localization.SharedState.TabPage1Caption
        TabPage2.Text = Localization.SharedState.TabPage2Caption
        TabPage3.Text = Localization.SharedState.TabPage3Caption
        GroupBox1.Text = Localization.SharedState.GroupBox1Caption
        GroupBox2.Text = Localization.SharedState.GroupBox2Caption
        GroupBox3.Text = Localization.SharedState.GroupBox3Caption
        GroupBox4.Text = Localization.SharedState.GroupBox4Caption
        rbSkalierungJa.Text = Localization.SharedState.OptionCaption
        rbSkalierungNein.Text = Localization.SharedState.ScalingNoCaption
        GbScale.Text = Localization.SharedState.ScaleCaption
        OptionenGanttCheckBox.Text = Localization.SharedState.GanttCaption
        Label1.Text = Localization.SharedState.Label1Caption
        Label2.Text = Localization.SharedState.Label2Caption
        Label3.Text = Localization.SharedState.WidthCaption
        Label4.Text = Localization.SharedState.HeightCaption
        lblSVGfaktor.Text = Localization.SharedState.SvgFactorCaption
        rbFit.Text = Localization.SharedState.FitCaption
        rbNone.Text = Localization.SharedState.NoneCaption
        rbHeight.Text = Localization.SharedState.HeightCaption
        rbWidth.Text = Localization.SharedState.WidthCaption
        GroupBox6.Text = Localization.SharedState.GroupBox6Caption
        GroupBox5.Text = Localization.SharedState.GroupBox5Caption
        GroupBox7.Text = Localization.SharedState.GroupBox7Caption
        chkAMPL.Text = Localization.SharedState.AmplCaption
        chkOPL.Text = Localization.SharedState.OplCaption
        chkGAMS.Text = Localization.SharedState.GamsCaption
    End Sub
    Private Sub OnOptionenGanttCheckBoxCheckedChanged(sender As Object, e As EventArgs) Handles OptionenGanttCheckBox.CheckedChanged
        ' GanttJa follows the check box on every change, not only on OK.
        GanttJa = OptionenGanttCheckBox.Checked
    End Sub
    Private Sub OnTbPythonCPUTextChanged(sender As Object, e As EventArgs) Handles tbPythonCPU.TextChanged
        ' IsNumeric follows the current culture but Val always reads "." as the decimal point.
        ' Under a comma culture, "1,5" passes the check, Val returns 1, and BatchSize becomes 1.
        If IsNumeric(tbPythonCPU.Text) Then
            Helpers.FlexGridHelpers.BatchSize = CInt(Val(tbPythonCPU.Text))
        End If
    End Sub
    Private Sub OnChkGAMSCheckedChanged(sender As Object, e As EventArgs) Handles chkGAMS.CheckedChanged
        ' Each solver check box sets its own UiDefaults flag to exactly its Checked state.
        If chkGAMS.Checked Then
            Geometry.UiDefaults.IsActiveFlag = True
        Else
            Geometry.UiDefaults.IsActiveFlag = False
        End If
    End Sub
    Private Sub OnChkAMPLCheckedChanged(sender As Object, e As EventArgs) Handles chkAMPL.CheckedChanged
        If chkAMPL.Checked Then
            Geometry.UiDefaults.IsLockedFlag = True
        Else
            Geometry.UiDefaults.IsLockedFlag = False
        End If
    End Sub
    Private Sub OnChkOPLCheckedChanged(sender As Object, e As EventArgs) Handles chkOPL.CheckedChanged
        If chkOPL.Checked Then
            Geometry.UiDefaults.IsVisibleFlag = True
        Else
            Geometry.UiDefaults.IsVisibleFlag = False
        End If
    End Sub
    Private Sub OnTbSVGTextChanged(sender As Object, e As EventArgs) Handles tbSVG.TextChanged
        If IsNumeric(tbSVG.Text) Then
            ' The same culture gap applies here: "0,5" can pass IsNumeric while Val stops at the
            ' comma and stores 0 as Opacity.
            Helpers.FlexGridHelpers.Opacity = CSng(Val(tbSVG.Text))
        End If
    End Sub
End Class
End Namespace
