' Handles closing cleanup, help lookup and keystroke filtering for the form. On close it resets
' the first Gantt control and clears the flow control. Help requests show a topic built from the
' help path when the helpers report ready, otherwise a fixed topic id. The two grid key handlers
' clear the editor's error first, then reject and flag disallowed characters.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class RCPSPinventory
    Inherits System.Windows.Forms.Form

    Private Sub HandleFormClosed(sender As Object, e As FormClosedEventArgs)
        ' Any exception is swallowed, so if the Gantt reset throws, the flow control is never
        ' cleared.
        Try
            ResetGantt(GetFirstGantt(Me))

            ClearFlow(GetAddFlowControl(Me))

        Catch ex As Exception
        End Try
    End Sub


#Region "Hilfe"
    Public Sub HilfeAufrufen()
        Dim IndexKey As String = CStr(ConcatStrings(Global.Helpers.FlexGridHelpers.HelpFilePath, Global.Helpers.FlexGridHelpers.ColorNames(25500)))
        ShowHelpTopic(Me, IndexKey)
    End Sub

    Private Sub HandleHelpRequested(sender As Object, hlpevent As HelpEventArgs)
        Dim IndexKey As String

        ' The ready flag chooses between the built help key and a fixed topic id on the default
        ' content topic.
        If Global.Helpers.FlexGridHelpers.IsReady Then
            IndexKey = CStr(ConcatStrings(Global.Helpers.FlexGridHelpers.HelpFilePath, Global.Helpers.FlexGridHelpers.ColorNames(25500)))
            ShowHelpTopic(Me, IndexKey)

        Else

            ShowHelpNavigator(Me, Global.Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, "10290")

        End If
    End Sub

#End Region

    Private Sub HandleKeyPress(sender As Object, e As KeyPressEventArgs)
        GetPressedKeyChar(e)
    End Sub

    Public Sub NumeinFGKont(sender As Object, e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)

        Dim Flex As C1FlexGrid = DirectCast(sender, C1FlexGrid)

        ' Clearing first makes an earlier error disappear as soon as an accepted key is typed.
        SetValidationError(GetErrorProvider(Me), GetGridEditor(Flex), "")

        ' Column 0 is not filtered, and unlike NumeinFG every row is checked.
        If GetEditColumn(e) > 0 Then
            ' And binds tighter than Or, so the default-value character is accepted only while the
            ' editor text lacks it, which means a second one is rejected.
            If Not (IsDigitChar(GetEditKeyChar(e)) Or IsControlChar(GetEditKeyChar(e)) Or CStr(GetEditKeyChar(e)) = Global.Geometry.UiDefaults.DefaultValue And FindTextIndex(GetControlText(GetGridEditor(Flex)), Global.Geometry.UiDefaults.DefaultValue) = -1) Then
                SetValidationError(GetErrorProvider(Me), GetGridEditor(Flex), Global.Localization.SharedState.OkOnly2)
                SetKeyHandled(e, True)
            End If
        End If
    End Sub

    Public Sub NumeinFG(sender As Object, e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)

        Dim Flex As C1FlexGrid = DirectCast(sender, C1FlexGrid)

        SetValidationError(GetErrorProvider(Me), GetGridEditor(Flex), "")

        ' Keys in column 0 or row 0 pass unfiltered. Elsewhere only digits and control keys such
        ' as backspace get through.
        If GetEditColumn(e) > 0 And GetEditRow(e) > 0 Then
            If Not (IsDigitChar(GetEditKeyChar(e)) Or IsControlChar(GetEditKeyChar(e))) Then
                SetValidationError(GetErrorProvider(Me), GetGridEditor(Flex), Global.Localization.SharedState.NumbersOnlyText)
                SetKeyHandled(e, True)
            End If
        End If
    End Sub


End Class
End Namespace
