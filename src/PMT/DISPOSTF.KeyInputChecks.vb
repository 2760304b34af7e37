' Two key-press handlers for grid cell editors let only digits, control keys and one instance of
' the Geometry.UiDefaults.DefaultValue character through, and show an error on the editor for any
' other key.
Imports System.Management
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports C1.Win.C1Tile
Imports C1.Win.C1FlexGrid


Namespace PMT
Partial Public Class DISPOSTF
    Inherits Form

    Public Sub NumeinFG(ByVal sender As Object, ByVal e As KeyPressEditEventArgs)
        ' Clearing the error first makes a message from an earlier rejected key disappear as soon
        ' as the next key is accepted.
        SetControlError(GetErrorProvider(Me), GetEditor(GetGlsysGrid(Me)), "")

        ' Column 0 is exempt, so any character may be typed there.
        If GetKeyPressColumn(e) <> 0 Then
            ' The DefaultValue character passes only while the editor text does not contain it
            ' yet, so a second one is rejected.
            If Not (IsDigitChar(GetKeyPressChar(e)) Or IsControlChar(GetKeyPressChar(e)) Or
                    (CompareStrings(CharToString(GetKeyPressChar(e)), Geometry.UiDefaults.DefaultValue, False) = 0 And
                     IndexOfText(GetControlText(GetEditor(GetGlsysGrid(Me))), Geometry.UiDefaults.DefaultValue) = -1)) Then
                SetControlError(GetErrorProvider(Me), GetEditor(GetGlsysGrid(Me)), Localization.SharedState.OkOnly2)
                ' Marking the key handled keeps the editor from inserting it.
                SetKeyPressHandled(e, True)
            End If
        End If
    End Sub

    Public Sub NumeinFGE(ByVal sender As Object, ByVal e As KeyPressEditEventArgs)
        SetControlError(GetErrorProvider(Me), GetEditor(GetErgebGrid(Me)), "")

        ' Same rule as NumeinFG, but applied to every column of the Ergeb grid editor.
        If Not (IsDigitChar(GetKeyPressChar(e)) Or IsControlChar(GetKeyPressChar(e)) Or
                (CompareStrings(CharToString(GetKeyPressChar(e)), Geometry.UiDefaults.DefaultValue, False) = 0 And
                 IndexOfText(GetControlText(GetEditor(GetErgebGrid(Me))), Geometry.UiDefaults.DefaultValue) = -1)) Then
            SetControlError(GetErrorProvider(Me), GetEditor(GetErgebGrid(Me)), Localization.SharedState.OkOnly2)
            SetKeyPressHandled(e, True)
        End If
    End Sub

End Class
End Namespace
