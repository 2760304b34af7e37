' Loads the options dialog by copying shared settings from Geometry.UiDefaults,
' Helpers.FlexGridHelpers, Localization.SharedState and form fields into its text boxes, radio
' buttons and check boxes. It then restyles the fonts and the two buttons to the Scale10 size,
' fills the tile color list from History and colors a preview label. The selection handler repeats
' the preview coloring for the chosen color name. Both methods share one contrast rule: brightness
' above ScaleFactor gives black text, otherwise white, except that two resolved color names always
' get black.
Namespace PMT
    Partial Class Optionen
        Inherits System.Windows.Forms.Form

        Private Sub ApplyControlStyles(sender As Object, e As EventArgs) Handles MyBase.Load
            Dim w As String
            Geometry.UiDefaults.LastDialogKey = ResolveEntry(41948)
            SetControlVisible(GetGroupBox8(Me), True)
            SetControlVisible(GetTileColorComboBox(Me), True)
            SetControlVisible(GetGbScale(Me), False)
            SetGroupBoxText(GetGroupOptimierung(Me), Localization.SharedState.OptimizationGroupText)
            SetLabelText(GetPythonTimeLabel(Me), Localization.SharedState.PythonTimeText)
            SetTextBoxText(GetPythonCpuTextBox(Me), Helpers.FlexGridHelpers.BatchSize.ToString())
            ' Opacity is formatted with a format string taken from the resolved entry table, not
            ' with a fixed pattern.
            SetTextBoxText(GetSvgTextBox(Me), Helpers.FlexGridHelpers.Opacity.ToString(CStr(ResolveEntry(5492))))
            SetTextBoxText(GetHeightTextBox(Me), CStr(Geometry.UiDefaults.SlotCount))
            SetTextBoxText(GetWidthTextBox(Me), CStr(Geometry.UiDefaults.LevelCount))
            SetTextBoxText(GetTopTextBox(Me), CStr(Geometry.UiDefaults.BatchSize))
            SetTextBoxText(GetLeftTextBox(Me), CStr(Geometry.UiDefaults.ColumnCount))
            SetRadioChecked(GetNoneRadio(Me), Geometry.UiDefaults.ScaleNoneFlag)
            SetRadioChecked(GetFitRadio(Me), Geometry.UiDefaults.ScaleToFitFlag)
            SetRadioChecked(GetMaxRadio(Me), Geometry.UiDefaults.ScaleToWidthFlag)
            SetRadioChecked(GetWidthRadio(Me), Geometry.UiDefaults.ScaleToHeightFlag)
            ' Unlike the four radios above, this one reads the form's own c1rbHeight field rather
            ' than a UiDefaults flag.
            SetRadioChecked(GetHeightRadio(Me), c1rbHeight)
            ' Both options of the pair are set on either branch, so exactly one of them ends up
            ' checked whatever state the designer left.
            If afSkalierung Then
                SetRadioChecked(GetScalingYesOption(Me), True)
                SetRadioChecked(GetScalingNoOption(Me), False)
            Else
                SetRadioChecked(GetScalingYesOption(Me), False)
                SetRadioChecked(GetScalingNoOption(Me), True)
            End If
            ' Only an exact match with the resolved string selects semicolon; any other delimiter,
            ' including an empty one, falls through to tabulator.
            If Geometry.UiDefaults.delimiter = CStr(ResolveEntry(6976)) Then
                SetRadioChecked(GetSemicolonRadio(Me), True)
            Else
                SetRadioChecked(GetTabulatorRadio(Me), True)
            End If
            SetCheckBoxChecked(GetOptionenGanttCheckBox(Me), GanttJa)
            SetCheckBoxChecked(GetAmplCheckBox(Me), Geometry.UiDefaults.IsLockedFlag)
            SetCheckBoxChecked(GetOplCheckBox(Me), Geometry.UiDefaults.IsVisibleFlag)
            SetCheckBoxChecked(GetGamsCheckBox(Me), Geometry.UiDefaults.IsActiveFlag)
            ' The CPU box and the hint label are switched in opposite directions, so the user sees
            ' either the editable box or the hint, never both active.
            If Geometry.UiDefaults.IsDirtyFlag Then
                SetControlEnabled(GetPythonCpuTextBox(Me), True)
                SetControlVisible(GetPythonHintLabel(Me), False)
            Else
                SetControlEnabled(GetPythonCpuTextBox(Me), False)
                SetControlVisible(GetPythonHintLabel(Me), True)
            End If
            ' The hint text is set on both branches, even when the label is hidden.
            SetLabelText(GetPythonHintLabel(Me), Localization.SharedState.PythonHintText)
            ' The handler is added on every run, so running this method twice makes one click call
            ' OnPythonHintLabelClick twice.
            AddControlClickHandler(GetPythonHintLabel(Me), New EventHandler(AddressOf OnPythonHintLabelClick))
            SetTextBoxText(GetMenuFontSizeTextBox(Me), Geometry.UiDefaults.Scale10.ToString())
            SetTextBoxText(GetRibbonFontSizeTextBox(Me), Geometry.UiDefaults.Scale13.ToString())
            SetTextBoxText(GetTooltipFontSizeTextBox(Me), Geometry.UiDefaults.Scale8.ToString())
            ' Numein is attached to the menu font, SVG and CPU boxes only; the ribbon and tooltip
            ' font boxes filled above get no key filter.
            AddControlKeyPressHandler(GetMenuFontSizeTextBox(Me), New KeyPressEventHandler(AddressOf Numein))
            AddControlKeyPressHandler(GetSvgTextBox(Me), New KeyPressEventHandler(AddressOf Numein))
            AddControlKeyPressHandler(GetPythonCpuTextBox(Me), New KeyPressEventHandler(AddressOf Numein))
            With CType(GetTabControl1(Me), TabControl)
                ' A new Font keeps the name, style and unit and swaps only the size to Scale10,
                ' because a Font's size cannot be changed in place.
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                ' The page stays the one its opener chose (the launcher's and the help tiles'
                ' option handlers choose it before the dialog opens).
            End With
            ' Only Label and TextBox entries returned for TableLayoutPanel1 are resized; other
            ' control types keep their designer font.
            For Each ctl As Control In GetPanelControls(GetTableLayoutPanel1(Me))
                If TypeOf ctl Is Label Then
                    With ctl
                        .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                    End With
                End If
                If TypeOf ctl Is TextBox Then
                    With ctl
                        .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                    End With
                End If
            Next
            With CType(GetOkButton(Me), Button)
                .UseVisualStyleBackColor = False
                .FlatStyle = FlatStyle.Flat
                .FlatAppearance.BorderSize = 1
                .FlatAppearance.BorderColor = CType(ButtonRandFarbe, Color)
                .BackColor = CType(Geometry.UiDefaults.ButtonBackColor, Color)
                ' The 120 by 30 size is set before AutoSize, so AutoSize can only enlarge the
                ' button when the Scale10 text needs more room, in WinForms' default grow-only
                ' mode.
                .Width = 120
                .Height = 30
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                .AutoSize = True
            End With
            With CType(GetCancelButton(Me), Button)
                .UseVisualStyleBackColor = False
                .FlatStyle = FlatStyle.Flat
                .FlatAppearance.BorderSize = 1
                .FlatAppearance.BorderColor = CType(ButtonRandFarbe, Color)
                .BackColor = CType(Geometry.UiDefaults.ButtonBackColor, Color)
                .Width = 120
                .Height = 30
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                .AutoSize = True
            End With
            ' The current UI culture is stored in SharedSlot001 for other code to read; only its
            ' parent culture's name is compared.
            Localization.SharedState.SharedSlot001 = GetCurrentUiCulture()
            If CStr(GetCultureName(GetCultureParent(Localization.SharedState.SharedSlot001))) <> CStr(ResolveEntry(76116)) Then
                ' Hiding these boxes leaves the checked state set earlier from IsLockedFlag and
                ' IsVisibleFlag unchanged.
                SetControlVisible(GetAmplCheckBox(Me), False)
                SetControlVisible(GetOplCheckBox(Me), False)
            End If
            ' The list is cleared before refilling, so loading the dialog again does not duplicate
            ' the History entries.
            ClearComboBoxItems(GetComboBoxItems(GetTileColorComboBox(Me)))
            For u As Integer = 0 To GetStringListCount(Helpers.FlexGridHelpers.History) - 1
                Dim v As String = Helpers.FlexGridHelpers.History(u)
                AddComboBoxItem(GetComboBoxItems(GetTileColorComboBox(Me)), v)
            Next
            ' PaddingValue is used directly as a list index into the History items just added.
            SetComboBoxSelectedIndex(GetTileColorComboBox(Me), Geometry.UiDefaults.PaddingValue)
            SetControlBackColor(GetColorTestLabel(Me), Helpers.FlexGridHelpers.HighlightColor)
            ' GetBrightness returns HSL lightness from 0 to 1; if ScaleFactor were 0.5, white
            ' (1.0) would get black text, while navy (0,0,128), at about 0.25, would get white.
            If Helpers.FlexGridHelpers.HighlightColor.GetBrightness() > Helpers.FlexGridHelpers.ScaleFactor Then
                SetControlForeColor(GetColorTestLabel(Me), GetBlackColor())
            Else
                SetControlForeColor(GetColorTestLabel(Me), GetWhiteColor())
                ' At load the preview background comes from HighlightColor, but the exception
                ' check reads the combo's selected item text instead.
                w = GetComboBoxSelectedItem(GetTileColorComboBox(Me)).ToString()
                If w = CStr(ResolveEntry(209882)) OrElse w = CStr(ResolveEntry(37360)) Then
                    SetControlForeColor(GetColorTestLabel(Me), GetBlackColor())
                End If
            End If
        End Sub

        ''' <summary>
        ''' Re-colors the preview label whenever the tile color selection changes, applying the same
        ''' threshold and exception names as the load step.
        ''' </summary>
        Private Sub UpdateTextAndColors(sender As Object, e As EventArgs) Handles CB_Tilecolor.SelectedIndexChanged
            Dim selectedColor As Color = ParseColorName(GetComboBoxSelectedItem(GetTileColorComboBox(Me)).ToString())
            SetControlBackColor(GetColorTestLabel(Me), ParseColorName(GetComboBoxSelectedItem(GetTileColorComboBox(Me)).ToString()))
            If selectedColor.GetBrightness() > Helpers.FlexGridHelpers.ScaleFactor Then
                SetControlForeColor(GetColorTestLabel(Me), GetBlackColor())
            Else
                SetControlForeColor(GetColorTestLabel(Me), GetWhiteColor())
                Dim colorName As String = GetComboBoxSelectedItem(GetTileColorComboBox(Me)).ToString()
                ' These two names get black text even though their brightness falls at or below
                ' ScaleFactor.
                If colorName = CStr(ResolveEntry(209882)) OrElse colorName = CStr(ResolveEntry(37360)) Then
                    SetControlForeColor(GetColorTestLabel(Me), GetBlackColor())
                End If
            End If
        End Sub

    End Class
End Namespace
