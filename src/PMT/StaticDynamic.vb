' Handles three kinds of user input on a form: the exit menu item closes it, a help request opens
' a help page, and the plus and minus keys zoom two grids. Every help path is built the same way,
' from FlexGridHelpers.HelpFilePath joined with entry 27100 of ColorNames.
Namespace PMT
    Partial Class StaticDynamic
        Inherits System.Windows.Forms.Form


        Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
            Me.Close()
        End Sub

        ''' <summary>
        ''' Builds the same path as the ready branch of OnHelpRequested, but does not check IsReady
        ''' first.
        ''' </summary>
        Public Sub HilfeAufrufen()
            Dim helpUrl As String = CStr(Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(27100))
            Help.ShowHelp(Me, helpUrl)
        End Sub

        Private Sub OnHelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
            Dim helpUrl As String
            ' When IsReady is false, help falls back to the ContentTopic instead of the built
            ' path.
            If Helpers.FlexGridHelpers.IsReady Then
                helpUrl = CStr(Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(27100))
                Help.ShowHelp(Me, helpUrl)
            Else
                Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic)
            End If
        End Sub

        ''' <summary>
        ''' Other keys are left unhandled, so they go on to normal processing.
        ''' </summary>
        Private Sub OnGridKeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
            Dim fontSize As Single
            Select Case e.KeyChar
                Case "+"c, "#"c
                    With GridThree
                        fontSize = .Font.Size
                        ' A Font's size cannot be changed in place, so a new Font is built with
                        ' the same name, style and unit; for example, 10pt becomes 11pt.
                        fontSize = CSng(fontSize * 1.1)
                        .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                        e.Handled = True
                    End With
                    With GridOne
                        fontSize = .Font.Size
                        fontSize = CSng(fontSize * 1.1)
                        .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                        e.Handled = True
                    End With
                Case "-"c, "'"c
                    With GridThree
                        fontSize = .Font.Size
                        ' Dividing by 1.1 undoes one enlargement (11pt becomes 10pt), apart from
                        ' Single rounding.
                        fontSize = CSng(fontSize / 1.1)
                        .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                        e.Handled = True
                    End With
                    With GridOne
                        fontSize = .Font.Size
                        fontSize = CSng(fontSize / 1.1)
                        .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                        e.Handled = True
                    End With
            End Select
        End Sub
    End Class
End Namespace
