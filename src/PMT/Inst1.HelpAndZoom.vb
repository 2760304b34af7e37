Namespace PMT
Partial Public Class Inst1
    Inherits Form

    ''' <summary>
    ''' Shows help by joining HelpFilePath with entry 32000 of ColorNames and passing the result as
    ''' the help URL; HandleHelpRequested repeats this when IsReady is True.
    ''' </summary>
    Public Sub HilfeAufrufen()
        Dim strTopic As String
        strTopic = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(32000)
        Help.ShowHelp(Me, strTopic)
    End Sub

    ''' <summary>
    ''' Answers F1: when IsReady is True it opens the same joined path as HilfeAufrufen, otherwise
    ''' topic 119494 of ContentTopic.
    ''' </summary>
    Private Sub HandleHelpRequested(sender As System.Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Dim strTopic As String

        Select Case Helpers.FlexGridHelpers.IsReady
            Case True
                strTopic = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(32000)
                Help.ShowHelp(Me, strTopic)
            Case Else
                Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, 119494)
        End Select

    End Sub

    Private Sub HandleKeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim Faktor As Single

        ' Escape is ignored before any other check.
        If e.KeyChar = ChrW(27) Then Exit Sub
        ' Zoom keys only act while showHelpHints is set.
        If Not Geometry.UiDefaults.showHelpHints Then Exit Sub

        Select Case e.KeyChar
            ' Each press scales List2 and fgProb together by 1.1, keeping font name, style and
            ' unit; 10 pt becomes 11 pt.
            Case "+"c, "#"c
                With List2
                    Faktor = .Font.Size
                    Faktor = Faktor * 1.1
                    ' A new Font is built because a Font's size cannot be changed in place.
                    .Font = New Font(.Font.Name, Faktor, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With fgProb
                    Faktor = .Font.Size
                    Faktor = Faktor * 1.1
                    .Font = New Font(.Font.Name, Faktor, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With

            ' Dividing by the same factor undoes one enlargement, so 11 pt returns to 10 pt.
            Case "-"c, "'"c
                With List2
                    Faktor = .Font.Size
                    Faktor = Faktor / 1.1
                    .Font = New Font(.Font.Name, Faktor, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With fgProb
                    Faktor = .Font.Size
                    Faktor = Faktor / 1.1
                    .Font = New Font(.Font.Name, Faktor, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
        End Select
    End Sub

End Class
End Namespace
