' Provides help display and keyboard zoom for the form's two grids. A help request opens the help
' file built from the helper path when the helpers report ready, and otherwise opens a help topic
' by id. Pressing + or # enlarges both grids' fonts by a factor of 1.1, and - or ' shrinks them by
' the same factor. Escape is ignored, and zooming happens only when showHelpHints is set.
Option Explicit On
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class FMSStat
    Inherits Form
#Region " User-defines "

    ''' <summary>
    ''' Public entry point that opens the same help file as the ready branch of OnHelpRequested.
    ''' </summary>
    Public Sub HilfeAufrufen()
        Call ShowControlHelp(Me, CStr(JoinTwoStrings(Global.Helpers.FlexGridHelpers.HelpFilePath, Global.Helpers.FlexGridHelpers.ColorNames(12110))))
    End Sub
    Private Sub OnHelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Dim Helpfile As String
            ' Select Case True runs the first case whose expression is True, so IsReady decides
            ' between the help file and the topic lookup.
            Select Case True
                Case Global.Helpers.FlexGridHelpers.IsReady
                    Helpfile = CStr(JoinTwoStrings(Global.Helpers.FlexGridHelpers.HelpFilePath, Global.Helpers.FlexGridHelpers.ColorNames(12110)))
                    Call ShowControlHelp(Me, Helpfile)
                Case Else
                    ShowControlHelpTopic(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, GetLookupEntry(75718))
            End Select
    End Sub

    Private Sub HandleKeyPressZoom(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim FontSize As Single
        ' Escape returns before the key is marked handled, so it passes through unchanged.
        If ReadKeyPressChar(e) = ChrW(27) Then Exit Sub
        If Not Geometry.UiDefaults.showHelpHints Then Exit Sub
        Select Case ReadKeyPressChar(e)
            Case "+"c, "#"c
                Dim myGrid As C1FlexGrid = CType(GetList1(Me), C1FlexGrid)
                FontSize = ReadFontSize(ReadGridFont(myGrid))
                ' Repeated presses compound: starting from 10 points, one press gives 11 and two
                ' give 12.1.
                FontSize = CSng(FontSize * 1.1)
                ' The name, style and unit are copied from the current font, so only the size
                ' changes.
                SetGridFont(myGrid, New System.Drawing.Font(CStr(ReadFontName(ReadGridFont(myGrid))), FontSize, ReadFontStyle(ReadGridFont(myGrid)), ReadFontUnit(ReadGridFont(myGrid))))
                SetKeyPressHandled(e, True)
                Dim otherGrid As C1FlexGrid = CType(GetList2(Me), C1FlexGrid)
                FontSize = ReadFontSize(ReadGridFont(otherGrid))
                FontSize = CSng(FontSize * 1.1)
                SetGridFont(otherGrid, New System.Drawing.Font(CStr(ReadFontName(ReadGridFont(otherGrid))), FontSize, ReadFontStyle(ReadGridFont(otherGrid)), ReadFontUnit(ReadGridFont(otherGrid))))
                SetKeyPressHandled(e, True)
            Case "-"c, "'"c
                Dim myGrid As C1FlexGrid = CType(GetList1(Me), C1FlexGrid)
                FontSize = ReadFontSize(ReadGridFont(myGrid))
                ' Dividing by 1.1 instead of multiplying by 0.9 lets one + then one - return to
                ' about the starting size.
                FontSize = CSng(FontSize / 1.1)
                SetGridFont(myGrid, New System.Drawing.Font(CStr(ReadFontName(ReadGridFont(myGrid))), FontSize, ReadFontStyle(ReadGridFont(myGrid)), ReadFontUnit(ReadGridFont(myGrid))))
                SetKeyPressHandled(e, True)
                Dim otherGrid As C1FlexGrid = CType(GetList2(Me), C1FlexGrid)
                FontSize = ReadFontSize(ReadGridFont(otherGrid))
                FontSize = CSng(FontSize / 1.1)
                SetGridFont(otherGrid, New System.Drawing.Font(CStr(ReadFontName(ReadGridFont(otherGrid))), FontSize, ReadFontStyle(ReadGridFont(otherGrid)), ReadFontUnit(ReadGridFont(otherGrid))))
                SetKeyPressHandled(e, True)
            ' Any other key is left unhandled for normal processing.
            Case Else
        End Select
    End Sub


#End Region

End Class
End Namespace
