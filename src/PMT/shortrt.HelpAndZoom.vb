' Handles the exit menu, F1 help and keyboard zooming for the three flex grids glsys, list1 and
' list2. Help opens from a path built by Helpers.FlexGridHelpers. When that helper is not ready,
' F1 help instead opens a numeric topic. The zoom keys rescale all three grids together by a
' factor of 1.1.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class shortrt
    Inherits System.Windows.Forms.Form


    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds the same path as the ready branch of the F1 handler below, but has no fallback to the
    ''' topic id.
    ''' </summary>
    Public Sub HilfeAufrufen()
        Dim hlpstr As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(32100)
        Help.ShowHelp(Me, hlpstr)
    End Sub

    Private Sub OnHelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Dim hlpstr As String
        ' The helper's path is used only when the helper reports ready; otherwise help opens by
        ' topic id within Geometry.UiDefaults.ContentTopic.
        If Helpers.FlexGridHelpers.IsReady Then
            hlpstr = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(32100)
            Help.ShowHelp(Me, hlpstr)
        Else
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, 274996)

        End If
    End Sub


    Private Sub shortrt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Diese Befehle dienen der Verkleinerung/Vergrößerung der Schriftgröße in flexgrids
        Dim newfontsize As Single
        Dim ch As Char

        ' Escape is ignored here, and zooming stays off unless showHelpHints is set.
        If e.KeyChar = ChrW(27) Then Exit Sub
        If Not Geometry.UiDefaults.showHelpHints Then Exit Sub
        ch = e.KeyChar

        ' Each zoom key applies the same factor to glsys, list1 and list2 so their sizes stay
        ' matched; '#' and ''' work as alternatives to '+' and '-'.
        Select Case ch
            '===================
            ' Vergrößerung
            Case "+"c, "#"c
                Dim glsys2 As C1FlexGrid
                glsys2 = glsys
                newfontsize = glsys2.Font.Size
                newfontsize = newfontsize * 1.1
                ' A Font cannot be resized in place, so a new one is built with the same name,
                ' style and unit; for example, 10 pt becomes 11 pt.
                glsys2.Font = New Font(glsys2.Font.Name, newfontsize, glsys2.Font.Style, glsys2.Font.Unit)
                ' Marking the key as handled keeps the typed character from reaching the focused
                ' control.
                e.Handled = True
                glsys2 = Nothing

                Dim lst1 As C1FlexGrid
                lst1 = list1
                newfontsize = lst1.Font.Size
                newfontsize = newfontsize * 1.1
                lst1.Font = New Font(lst1.Font.Name, newfontsize, lst1.Font.Style, lst1.Font.Unit)
                e.Handled = True
                lst1 = Nothing

                Dim lst2 As C1FlexGrid
                lst2 = list2
                newfontsize = lst2.Font.Size
                newfontsize = newfontsize * 1.1
                lst2.Font = New Font(lst2.Font.Name, newfontsize, lst2.Font.Style, lst2.Font.Unit)
                e.Handled = True
                lst2 = Nothing

            Case "-"c, "'"c
                Dim glsys2 As C1FlexGrid
                glsys2 = glsys
                newfontsize = glsys2.Font.Size
                ' Dividing by the same factor undoes one grow step, so 11 pt returns to about 10
                ' pt.
                newfontsize = newfontsize / 1.1
                glsys2.Font = New Font(glsys2.Font.Name, newfontsize, glsys2.Font.Style, glsys2.Font.Unit)
                e.Handled = True
                glsys2 = Nothing

                Dim lst1 As C1FlexGrid
                lst1 = list1
                newfontsize = lst1.Font.Size
                newfontsize = newfontsize / 1.1
                lst1.Font = New Font(lst1.Font.Name, newfontsize, lst1.Font.Style, lst1.Font.Unit)
                e.Handled = True
                lst1 = Nothing

                Dim lst2 As C1FlexGrid
                lst2 = list2
                newfontsize = lst2.Font.Size
                newfontsize = newfontsize / 1.1
                lst2.Font = New Font(lst2.Font.Name, newfontsize, lst2.Font.Style, lst2.Font.Unit)
                e.Handled = True
                lst2 = Nothing
        End Select

    End Sub

End Class
End Namespace
