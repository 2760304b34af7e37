' Handles this form's help and keyboard font zoom. The help path is built the same way from the
' public help method and from the form's HelpRequested event. Key presses scale the fonts of both
' glsys and list2 together.
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports C1.Chart
Imports C1.Win.Chart


Namespace PMT
Partial Class Markov3
    Inherits System.Windows.Forms.Form


#Region " Windows Form-Designer generierter Code "

#End Region

    Public Sub HilfeAufrufen()

        ' The help target is the help file path joined with a fixed entry from the ColorNames
        ' table.
        Dim webadresse As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(12260)
        Help.ShowHelp(Me, webadresse)

    End Sub

    Private Sub OnHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Dim webadresse As String

        ' When IsReady is False, help opens by topic ID from the content topic instead of the
        ' joined path.
        If Helpers.FlexGridHelpers.IsReady = False Then

            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, getConstText(171116))

        Else

            webadresse = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(12260)
            Help.ShowHelp(Me, webadresse)

        End If
    End Sub

    Private Sub HandleFontZoomKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        Dim headerfont As Single
        Dim c As Char

        ' Escape leaves both fonts untouched and e.Handled unset, so the key passes on.
        If AscW(e.KeyChar) = Keys.Escape Then

            Exit Sub

        End If

        ' Zoom keys only work while showHelpHints is True.
        If Geometry.UiDefaults.showHelpHints = False Then

            Exit Sub

        End If

        c = e.KeyChar

        Select Case c

            ' Each press multiplies the size by 1.1, so 10pt becomes 11pt. A new Font is built
            ' because the size cannot be changed in place, and name, style and unit are kept.
            Case "#"c, "+"c

                With glsys
                    headerfont = .Font.Size
                    headerfont = headerfont * 1.1
                    .Font = New System.Drawing.Font(.Font.Name, headerfont, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With

                With list2
                    headerfont = .Font.Size
                    headerfont = headerfont * 1.1
                    .Font = New System.Drawing.Font(.Font.Name, headerfont, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With

            ' Dividing by the same 1.1 undoes one grow step, so 11pt returns to 10pt.
            Case "-"c, "'"c

                With glsys
                    headerfont = .Font.Size
                    headerfont = headerfont / 1.1
                    .Font = New System.Drawing.Font(.Font.Name, headerfont, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With

                With list2
                    headerfont = .Font.Size
                    headerfont = headerfont / 1.1
                    .Font = New System.Drawing.Font(.Font.Name, headerfont, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With

        End Select

    End Sub
End Class
End Namespace
