' Closes the form from its end menu item, opens help either on demand or through the form's
' HelpRequested event, and zooms two grids by key press. The zoom handler rescales the fonts of
' list1 and fgProb together, so both grids stay at the same relative size. Help is only displayed,
' and no state changes.
Option Strict Off
Option Explicit On

Namespace PMT
Partial Public Class EFDiskr
    Inherits System.Windows.Forms.Form
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents fgProb As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents list1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents C1Sizer2 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart

    Private Sub CloseForm(sender As Object, e As EventArgs) Handles EndeMenuItem.Click
        Me.Close()
    End Sub

    Public Sub HilfeAufrufen()
        ' Joins HelpFilePath with the ColorNames entry at index 26500, and CStr turns the result
        ' into the string passed to Help.ShowHelp.
        Dim helpUrl As String = CStr(Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(26500))
        Help.ShowHelp(Me, helpUrl)
    End Sub

    Private Sub OnHelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        Dim helpUrl As String
        ' Uses the same help target as HilfeAufrufen when IsReady holds. Otherwise it falls back
        ' to the ContentTopic help file.
        If Helpers.FlexGridHelpers.IsReady Then
            helpUrl = CStr(Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(26500))
            Help.ShowHelp(Me, helpUrl)
        Else
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic)
        End If
    End Sub

    Private Sub OnKeyPressZoom(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        Dim fontSize As Single
        Dim keyChar As Char
        ' Escape returns before the showHelpHints check and is never marked handled. When
        ' showHelpHints is False, the zoom keys are ignored too.
        If e.KeyChar = ChrW(27) Then Exit Sub
        If Not Geometry.UiDefaults.showHelpHints Then Exit Sub
        keyChar = e.KeyChar
        Select Case keyChar
            Case "+"c, "#"c
                With list1
                    fontSize = .Font.Size
                    ' Each "+" or "#" multiplies the size by 1.1, so 10 points becomes 11, then
                    ' 12.1. A new Font keeps the name, style and unit, because a font's size can't
                    ' be changed in place.
                    fontSize = fontSize * 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With fgProb
                    fontSize = .Font.Size
                    fontSize = fontSize * 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
            Case "-"c, "'"c
                With list1
                    fontSize = .Font.Size
                    ' Dividing by 1.1 reverses one enlarge step, so 11 becomes 10 again. Repeated
                    ' Single arithmetic can leave small rounding differences.
                    fontSize = fontSize / 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With fgProb
                    fontSize = .Font.Size
                    fontSize = fontSize / 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
        End Select
    End Sub
End Class
End Namespace
