' Shows help for the form and lets key presses zoom its two grids. Help opens a path built from
' HelpFilePath and a ColorNames entry, or, while IsReady is false, a topic ID titled with
' multilingual text. Zoom keys rescale the fonts of glsys and ResourceList, then resize the first
' sizer row to match.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class Mehrlos
    Inherits System.Windows.Forms.Form

    Public Sub HilfeAufrufen()
        Dim sHelpURL As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(22430)
        Help.ShowHelp(Me, sHelpURL)
    End Sub

    Private Sub Mehrlos_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Dim sHelpURL As String
        ' Until IsReady is true the path-based URL is not used, and the topic-ID overload is shown
        ' instead.
        If Not Helpers.FlexGridHelpers.IsReady Then
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, MultiLanguage.GetMLText(enumMLActions.ML_Title))
        Else
            sHelpURL = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(22430)
            Help.ShowHelp(Me, sHelpURL)
        End If
    End Sub

    Private Sub HandleZoomKeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Dim fontSize As Single
        ' Escape (character 27) returns at once and is left unhandled.
        If e.KeyChar = Chr(27) Then
            Exit Sub
        End If
        ' Zoom works only while showHelpHints is set.
        If Not Geometry.UiDefaults.showHelpHints Then
            Exit Sub
        End If
        Select Case e.KeyChar
            ' Each press multiplies the font size by 1.1, for example 10 to 11 points, and keeps
            ' the font name, style and unit.
            Case "+"c, "#"c
                Dim glsysGrid As C1FlexGrid = glsys
                fontSize = glsysGrid.Font.Size
                fontSize = CSng(fontSize * 1.1)
                glsysGrid.Font = New Font(glsysGrid.Font.Name, fontSize, glsysGrid.Font.Style, glsysGrid.Font.Unit)
                e.Handled = True
                glsysGrid = Nothing
                Dim resourceGrid As C1FlexGrid = ResourceList
                fontSize = resourceGrid.Font.Size
                fontSize = CSng(fontSize * 1.1)
                resourceGrid.Font = New Font(resourceGrid.Font.Name, fontSize, resourceGrid.Font.Style, resourceGrid.Font.Unit)
                e.Handled = True
                resourceGrid = Nothing
            ' Dividing by 1.1 undoes one zoom-in step, for example 11 back to 10 points.
            Case "-"c, "'"c
                Dim glsysGrid As C1FlexGrid = glsys
                fontSize = glsysGrid.Font.Size
                fontSize = CSng(fontSize / 1.1)
                glsysGrid.Font = New Font(glsysGrid.Font.Name, fontSize, glsysGrid.Font.Style, glsysGrid.Font.Unit)
                e.Handled = True
                glsysGrid = Nothing
                Dim resourceGrid As C1FlexGrid = ResourceList
                fontSize = resourceGrid.Font.Size
                fontSize = CSng(fontSize / 1.1)
                resourceGrid.Font = New Font(resourceGrid.Font.Name, fontSize, resourceGrid.Font.Style, resourceGrid.Font.Unit)
                e.Handled = True
                resourceGrid = Nothing
            ' Other keys leave the fonts and the sizer row unchanged.
            Case Else
                Exit Sub
        End Select
        ' fontSize now holds ResourceList's new size, so with 11 points and _maxAllowedValue 2 the
        ' row becomes CInt(11 * 3 + 3) = 36.
        C1Sizer1.Grid.Rows(1).Size = CInt(fontSize * (_maxAllowedValue + 1) + 3)
    End Sub
End Class
End Namespace
