' When the options form closes, the checked state of its scale radio buttons, the tile colour
' combo box selection and the delimiter radio are copied into shared static settings, so these
' choices are stored only when the dialog is dismissed.
Namespace PMT
Partial Class Optionen
    Inherits System.Windows.Forms.Form

    Private Sub OnFormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Global.Geometry.UiDefaults.ScaleNoneFlag = GetRadioChecked(GetNoneRadio(Me))
        Global.Geometry.UiDefaults.ScaleToFitFlag = GetRadioChecked(GetFitRadio(Me))
        Global.Geometry.UiDefaults.ScaleToWidthFlag = GetRadioChecked(GetMaxRadio(Me))
        Global.Geometry.UiDefaults.ScaleToHeightFlag = GetRadioChecked(GetWidthRadio(Me))
        c1rbHeight = GetRadioChecked(GetHeightRadio(Me))
        Global.Geometry.UiDefaults.ScaleOriginalFlag = GetRadioChecked(GetOriginalRadio(Me))
        ' The selected item's display text is converted into a colour by name.
        Global.Helpers.FlexGridHelpers.HighlightColor = ParseColorName(GetComboBoxSelectedItem(GetTileColorComboBox(Me)).ToString())
        Global.Geometry.UiDefaults.PaddingValue = GetComboBoxSelectedIndex(GetTileColorComboBox(Me))
        ' Only the semicolon radio is tested; any other choice falls through to the second
        ' resolved entry.
        If GetRadioChecked(GetSemicolonRadio(Me)) Then
            Global.Geometry.UiDefaults.delimiter = ResolveEntry(6976)
        Else
            Global.Geometry.UiDefaults.delimiter = ResolveEntry(5522)
        End If
    End Sub
End Class
End Namespace
