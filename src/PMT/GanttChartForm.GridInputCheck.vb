' Restricts keystrokes in the grid's cell editor, outside column 0, to digits, control keys and
' one default-value character, flagging other keys on the error provider.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class GanttChartForm
    Inherits System.Windows.Forms.Form

    Public Sub NumeinFG(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        SetErrorMessage(GetErrorProvider(Me), GetGridEditor(GetGlsys(Me)), "")
        If GetKeyPressEditCol(e) <> 0 Then
            ' And binds tighter than Or, so the default-value character passes only while the
            ' editor text lacks it, which rejects a second copy.
            If Not (IsDigitChar(GetKeyPressEditChar(e)) Or IsControlChar(GetKeyPressEditChar(e)) Or CompareStrings(CharToText(GetKeyPressEditChar(e)), Geometry.UiDefaults.DefaultValue, False) = 0 And IndexOfText(GetControlText(GetGridEditor(GetGlsys(Me))), Geometry.UiDefaults.DefaultValue) = -1) Then
                SetErrorMessage(GetErrorProvider(Me), GetGridEditor(GetGlsys(Me)), Localization.SharedState.OkOnly2)
                SetKeyPressEditHandled(e, True)
            End If
        End If
    End Sub

End Class
End Namespace
