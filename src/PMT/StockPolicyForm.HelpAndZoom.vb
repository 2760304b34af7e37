' Gives the stock policy form help access and keyboard zoom for its two lists. Help requests pass
' a path built from the helper's help file path and a ColorNames entry to the form's ShowHelp when
' the helper reports ready; otherwise they open a topic ID in the content file. Key presses scale
' both lists' fonts up or down by a factor of 1.1.
Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms
Imports C1.C1Excel
Imports C1.Win.Chart
Imports C1.Chart.FlexChart.Printing
Imports C1.Win.C1TileControl
Imports C1.Util
Namespace PMT
Partial Public Class StockPolicyForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the same path as the ready branch of HandleHelpRequested, but does not check IsReady
    ''' first.
    ''' </summary>
    Public Sub HilfeAufrufen()
        Dim Hilfe As String
        Hilfe = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(26100)
        Me.ShowHelp(Hilfe)
    End Sub
    Private Sub HandleHelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        Dim Hilfe As String
        If Helpers.FlexGridHelpers.IsReady = True Then
            Hilfe = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(26100)
            Me.ShowHelp(Hilfe)
            ' Both branches set Handled, so the default help handling does not also run.
            hlpevent.Handled = True
        Else
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, 280466)
            hlpevent.Handled = True
        End If

    End Sub
    Private Sub HandleGridKeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        Dim fs As Single
        ' Escape is ignored, and zoom works only while showHelpHints is on. Each press multiplies
        ' or divides by 1.1, so a 10 pt font becomes 11 pt and one minus press brings it back to
        ' 10.
        If e.KeyChar <> ChrW(27) AndAlso Geometry.UiDefaults.showHelpHints Then
            Select Case e.KeyChar
                Case "+"c, "#"c
                    With List1
                        fs = .Font.Size
                        fs = fs * 1.1
                        .Font = New Font(.Font.Name, fs, .Font.Style, .Font.Unit)
                        e.Handled = True
                    End With
                    With List2
                        fs = .Font.Size
                        fs = fs * 1.1
                        .Font = New Font(.Font.Name, fs, .Font.Style, .Font.Unit)
                        e.Handled = True
                    End With

                Case "-"c, "'"c
                    With List1
                        fs = .Font.Size
                        fs = fs / 1.1
                        .Font = New Font(.Font.Name, fs, .Font.Style, .Font.Unit)
                        e.Handled = True
                    End With
                    With List2
                        fs = .Font.Size
                        fs = fs / 1.1
                        .Font = New Font(.Font.Name, fs, .Font.Style, .Font.Unit)
                        e.Handled = True
                    End With

                ' Other keys stay unhandled and pass on as usual.
                Case Else
            End Select
        End If
    End Sub
End Class
End Namespace
