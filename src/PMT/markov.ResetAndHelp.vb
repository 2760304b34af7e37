' Clears the model's transition and emission tables and handles help and font-size keys for the
' form. ResetMatrices zeroes the 14-state tables and blanks the state labels, so later code starts
' from an empty model. HilfeAufrufen and the HelpRequested handler build the same help topic when
' FlexGridHelpers is ready; otherwise the handler falls back to a topic ID. Key presses scale the
' fonts of the grids from GetGlsys and GetList2 together.
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class markov
    Inherits Form

    ''' <summary>
    ''' Only indices 1 to 14 are reset, so index 0 of each array keeps its value. Only column 1 of
    ''' EmissionMatrix is cleared in each row.
    ''' </summary>
    Private Sub ResetMatrices()
        Dim myRow As Object
        Dim myCol As Object

        For myRow = 1 To 14
            For myCol = 1 To 14
                _transitionMatrix(myRow, myCol) = 0
            Next myCol

            EmissionMatrix(myRow, 1) = 0
            _stateLabels(myRow) = ""
        Next myRow
    End Sub


    Public Sub HilfeAufrufen()
        Dim HelpTopic As String

        ' The topic is the help file path joined with entry 12250 of ColorNames, the same string
        ' OnHelpRequested builds.
        HelpTopic = CStr(ConcatStrings(Global.Helpers.FlexGridHelpers.HelpFilePath, Global.Helpers.FlexGridHelpers.ColorNames(12250)))
        ShowControlHelp(Me, HelpTopic)
    End Sub

    Private Sub OnHelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        Dim HelpTopic As String

        If Global.Helpers.FlexGridHelpers.IsReady = True Then
            HelpTopic = CStr(ConcatStrings(Global.Helpers.FlexGridHelpers.HelpFilePath, Global.Helpers.FlexGridHelpers.ColorNames(12250)))
            ShowControlHelp(Me, HelpTopic)
        Else
            ' Used when the helpers are not ready: opens the content topic by the ID that
            ' LookupItem(170266) returns.
            Help.ShowHelp(Me, Global.Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, LookupItem(170266))
        End If
    End Sub

    Private Sub HandleZoomKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        '-----------------------------------------------------------------
        'Es wird die Schriftgröße der Tabellen eingestellt
        '-----------------------------------------------------------------
        Dim MyFontSize As Single
        Dim KeyAscii As Char

        ' Escape (char 27) returns before the hint check.
        If e.KeyChar = ChrW(27) Then
            Exit Sub
        End If

        If Global.Geometry.UiDefaults.showHelpHints = False Then
            Exit Sub
        End If

        KeyAscii = e.KeyChar

        ' Both grids use the same factor so they stay matched. For example, + turns 10 pt into 11
        ' pt, and - turns it back to about 10 pt. Setting e.Handled stops the key from going on to
        ' the focused control.
        Select Case KeyAscii
            'Schriftgröße vergrößern
            Case "+"c, "#"c
                With CType(GetGlsys(Me), C1FlexGrid)
                    MyFontSize = .Font.Size

                    MyFontSize = MyFontSize * 1.1

                    .Font = New Font(.Font.Name, MyFontSize, .Font.Style, .Font.Unit)

                    e.Handled = True
                End With

                With CType(GetList2(Me), C1FlexGrid)
                    MyFontSize = .Font.Size

                    MyFontSize = MyFontSize * 1.1

                    .Font = New Font(.Font.Name, MyFontSize, .Font.Style, .Font.Unit)

                    e.Handled = True
                End With

            'Schriftgröße verkleinern
            Case "-"c, "'"c
                With CType(GetGlsys(Me), C1FlexGrid)
                    MyFontSize = .Font.Size

                    MyFontSize = MyFontSize / 1.1

                    .Font = New Font(.Font.Name, MyFontSize, .Font.Style, .Font.Unit)

                    e.Handled = True
                End With

                With CType(GetList2(Me), C1FlexGrid)
                    MyFontSize = .Font.Size

                    MyFontSize = MyFontSize / 1.1

                    .Font = New Font(.Font.Name, MyFontSize, .Font.Style, .Font.Unit)

                    e.Handled = True
                End With

        End Select
    End Sub

End Class
End Namespace
