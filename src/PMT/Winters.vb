' Closes the form from its exit menu item, shows help and lets keys rescale the fonts of the two
' grids list1 and list2. Help requests go through HilfeAnzeigen with the Winters_Start resource,
' unless optHilfeOnline is set, in which case Help.ShowHelp opens hilfeAdresse at a fixed topic
' id. Zoom keys take effect only while Geometry.UiDefaults.showHelpHints is true.
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart
Imports System.Drawing.Printing


Namespace PMT
Partial Public Class Winters
    Inherits System.Windows.Forms.Form

    Private Sub OnExitClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub
    Private Sub HandleNoOpEvent(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub HandleEmptyClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Sub HilfeAufrufen()
        Dim vHilfe As String
        vHilfe = My.Resources.Winters_Start
        Call HilfeAnzeigen(Me, vHilfe)
    End Sub


    Private Sub OnHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Dim stHilfeDatei As String
        ' With online help on, the topic opens and the handler returns before the local resource
        ' path runs.
        If optHilfeOnline = True Then
            Help.ShowHelp(Me, hilfeAdresse, HelpNavigator.TopicId, 307658)

            Exit Sub
        End If

        stHilfeDatei = My.Resources.Winters_Start
        Call HilfeAnzeigen(Me, stHilfeDatei)



    End Sub

    Private Sub HandleZoomKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim x As Single
        Dim hold As Char
        Dim schriftartzeigen As C1FlexGrid
        Dim schriftart As C1FlexGrid
        Dim schriftart1 As C1FlexGrid
        Dim schriftart2 As C1FlexGrid


        ' Escape, character 27, passes through unhandled.
        If e.KeyChar = Chr(27) Then Exit Sub

        ' With this flag off, every key is left for normal processing.
        If Not Geometry.UiDefaults.showHelpHints Then Exit Sub

        hold = e.KeyChar

        Select Case hold
            ' Minus and apostrophe shrink both grids; each press divides the size by 1.1, so 10
            ' points becomes about 9.09.
            Case "-", Chr(39)
                schriftart = list1
                x = schriftart.Font.Size
                x = x / 1.1
                ' A new Font is built because a Font's size cannot be changed in place; name,
                ' style and unit carry over.
                schriftart.Font = New Font(schriftart.Font.Name, x, schriftart.Font.Style, schriftart.Font.Unit)
                e.Handled = True
                schriftart = Nothing

                schriftart1 = list2
                x = schriftart1.Font.Size
                x = x / 1.1
                schriftart1.Font = New Font(schriftart1.Font.Name, x, schriftart1.Font.Style, schriftart1.Font.Unit)
                e.Handled = True
                schriftart1 = Nothing


            ' Plus and '#' grow both grids by 1.1, so one step down then one up returns about to
            ' the old size.
            Case "+", Chr(35)
                schriftart2 = list1
                x = schriftart2.Font.Size
                x = x * 1.1
                schriftart2.Font = New Font(schriftart2.Font.Name, x, schriftart2.Font.Style, schriftart2.Font.Unit)
                e.Handled = True
                schriftart2 = Nothing

                schriftartzeigen = list2
                x = schriftartzeigen.Font.Size
                x = x * 1.1
                schriftartzeigen.Font = New Font(schriftartzeigen.Font.Name, x, schriftartzeigen.Font.Style, schriftartzeigen.Font.Unit)
                e.Handled = True
                schriftartzeigen = Nothing
        End Select

    End Sub

End Class
End Namespace
