' Handles the form's lot-size menu choice, help requests and keyboard zoom for its grids and flow
' diagram. Choosing the Wagner-Whitin item unchecks the whole lot-size dropdown, checks
' WagnerWhitinToolStripMenuItem and sets two shared fields. Help, whether from F1 or from
' HilfeAufrufen, opens a file named by the helper's help path plus ColorNames entry 23200, or a
' content topic while the helpers aren't ready. After a zoom key, the result and list columns are
' resized from a sample text chosen by the action button's caption.
Namespace PMT
Partial Public Class DISPOSTF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to -1 when Wagner-Whitin is chosen; _currentPeriod is set to 3 at the same time.
    ''' </summary>
    Private _dispatchState As Integer
    Private _currentPeriod As Integer

    Private Sub OnWagnerWhitinClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles WagnerWhitinMenuItem.Click
        ' Clearing every sibling first means only the item checked at the end stays checked, so
        ' the menu acts like a radio group.
        For Each MenuChild As ToolStripMenuItem In Me.LotSizesToolStripMenuItem.DropDownItems
            MenuChild.Checked = False
        Next
        _dispatchState = -1
        _currentPeriod = 3
        Me.WagnerWhitinToolStripMenuItem.Checked = True
    End Sub

    Public Sub HilfeAufrufen()
        ' The file name is the helper's help path joined with entry 23200 of ColorNames; CStr
        ' makes the result a String.
        Dim filename As String = CStr(Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(23200))
        Call System.Windows.Forms.Help.ShowHelp(Me, filename)
    End Sub

    Private Sub HandleHelpRequest(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Dim filename As String
        ' Until the helpers are ready, help opens the content topic instead of the
        ' help file.
        If Not Helpers.FlexGridHelpers.IsReady Then
            Call System.Windows.Forms.Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic)
        Else
            ' Builds the same file name as HilfeAufrufen, so F1 and the explicit call open the
            ' same help.
            filename = CStr(Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(23200))
            Call System.Windows.Forms.Help.ShowHelp(Me, filename)
        End If
    End Sub

    Private Sub HandleFontZoomKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Dim fArial As Single
        Dim Mustertext As String
        Dim ErsteBreite As Integer
        Dim Breite As Integer

        ' Escape (character 27) leaves at once, so it neither zooms nor resizes any columns.
        If e.KeyChar = Chr(27) Then Exit Sub
        ' When showHelpHints is off, every key passes through unhandled and the column widths are
        ' left alone.
        If Not Geometry.UiDefaults.showHelpHints Then Exit Sub

        Select Case e.KeyChar
            Case "#"c, "+"c
                ' Schrift der Tabellen vergrößern
                ' --------------------------------------------------------------
                With Me.List1Grid
                    fArial = .Font.Size
                    ' Each press multiplies the size by 1.1, so 10 pt becomes 11 pt and then 12.1
                    ' pt. A new Font is needed because a font's size can't be changed, and name,
                    ' style and unit are carried over.
                    fArial = fArial * 1.1
                    .Font = New System.Drawing.Font(.Font.Name, fArial, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With Me.List2Grid
                    fArial = .Font.Size
                    fArial = fArial * 1.1
                    .Font = New System.Drawing.Font(.Font.Name, fArial, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With Me.GlsysGrid
                    fArial = .Font.Size
                    fArial = fArial * 1.1
                    .Font = New System.Drawing.Font(.Font.Name, fArial, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With Me.ErgebGrid
                    fArial = .Font.Size
                    fArial = fArial * 1.1
                    .Font = New System.Drawing.Font(.Font.Name, fArial, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With

            Case "'"c, "-"c
                ' Schrift der Tabellen verkleinern
                ' --------------------------------------------------------------
                With Me.List1Grid
                    fArial = .Font.Size
                    ' Dividing by 1.1 undoes one enlarge step, taking 11 pt back to 10 pt apart
                    ' from floating-point rounding.
                    fArial = fArial / 1.1
                    .Font = New System.Drawing.Font(.Font.Name, fArial, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With Me.List2Grid
                    fArial = .Font.Size
                    fArial = fArial / 1.1
                    .Font = New System.Drawing.Font(.Font.Name, fArial, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With Me.GlsysGrid
                    fArial = .Font.Size
                    fArial = fArial / 1.1
                    .Font = New System.Drawing.Font(.Font.Name, fArial, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With Me.ErgebGrid
                    fArial = .Font.Size
                    fArial = fArial / 1.1
                    .Font = New System.Drawing.Font(.Font.Name, fArial, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With

            Case "("c
                ' Diagramm vergrößern
                With Me.AddFlow1
                    ' The diagram zoom scales by the same 1.1 factor, and Refresh repaints it at
                    ' the new scale.
                    .Zoom = .Zoom * 1.1
                    .Refresh()
                End With
                e.Handled = True

            Case ")"c
                ' Diagramm verkleinern
                With Me.AddFlow1
                    .Zoom = .Zoom / 1.1
                    .Refresh()
                End With
                e.Handled = True

        End Select

        ' Any key that passes the two early exits reaches this point, even one that matched no
        ' case above. Prefixing "" turns each shared value into a string for the caption
        ' comparison.
        If Me.ActionButton.Text = "" & Localization.SharedState.DispositionMode Then
            Mustertext = ""
        ElseIf Me.ActionButton.Text = "" & Localization.SharedState.LotSizingMode Then
            Mustertext = CStr(Localization.SharedState.ColumnSampleText)
            ' In lot-sizing mode, result columns 0 through 8 all take the measured width of the
            ' sample text.
            Breite = MeasureTextWidth(Nothing, Mustertext)
            Me.ErgebGrid.Cols(0).Width = Breite
            Me.ErgebGrid.Cols(1).Width = Breite
            Me.ErgebGrid.Cols(2).Width = Breite
            Me.ErgebGrid.Cols(3).Width = Breite
            Me.ErgebGrid.Cols(4).Width = Breite
            Me.ErgebGrid.Cols(5).Width = Breite
            Me.ErgebGrid.Cols(6).Width = Breite
            Me.ErgebGrid.Cols(7).Width = Breite
            Me.ErgebGrid.Cols(8).Width = Breite
        Else
            Mustertext = ""
        End If

        ' In other modes the sample text is empty. In lot-sizing mode, ErgebGrid column 0 gets the
        ' same width a second time, and List1Grid column 0 is matched to it.
        ErsteBreite = MeasureTextWidth(Nothing, Mustertext)
        Me.ErgebGrid.Cols(0).Width = ErsteBreite
        Me.List1Grid.Cols(0).Width = ErsteBreite

    End Sub

End Class
End Namespace
