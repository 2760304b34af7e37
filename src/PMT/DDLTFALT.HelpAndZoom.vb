' Handles help requests and a keyboard zoom for the form's grids. Pressing a zoom key changes the
' font size of all three grids returned by GetListGrid, GetProbabilityGrid and
' GetLeftProbabilityGrid, so they stay the same size as each other. Both handlers are wired to the
' form's own events through Handles MyBase.
Namespace PMT
    Partial Public Class DDLTFALT
        Inherits System.Windows.Forms.Form

#Region "Help"
        Private Sub HandleHelpRequest(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
            Dim helpPath As String
            ' Which help source opens depends only on whether FlexGridHelpers reports itself
            ' ready.
            If Helpers.FlexGridHelpers.IsReady Then
                ' The file path is built by appending a ColorNames entry directly to HelpFilePath,
                ' so HelpFilePath must already end in any separator it needs.
                helpPath = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(26310)
                Help.ShowHelp(Me, helpPath)
            Else
                ' The fallback opens a topic by id in ContentTopic instead of a whole file.
                Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, LookupResource(42238))
            End If
        End Sub
#End Region

#Region "Resize GRD"

        Private Sub HandleKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
            Dim MyKey As Char
            Dim kyFont As Double
            Dim GRD, GRD1, GRD2, GRD3, GRD4, GRDTemp As C1.Win.C1FlexGrid.C1FlexGrid

            ' ChrW(27) is Escape, which is ignored here.
            If e.KeyChar = ChrW(27) Then Exit Sub
            ' Zooming works only while showHelpHints is set.
            If Not Geometry.UiDefaults.showHelpHints Then Exit Sub

            MyKey = e.KeyChar
            ' Each action has two keys. Keys other than these four fall through and stay
            ' unhandled.
            Select Case MyKey
                Case "#"c, "+"c
                    GRD = DirectCast(GetListGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                    kyFont = GRD.Font.Size
                    ' Each press multiplies the size by 1.1, so a 10 pt font becomes 11 pt.
                    kyFont *= 1.1
                    ' A new Font keeps the name, style and unit, so only the size changes.
                    GRD.Font = New Font(GRD.Font.Name, CSng(kyFont), GRD.Font.Style, GRD.Font.Unit)
                    ' Marking the key handled stops the character from being processed further.
                    e.Handled = True
                    GRD = Nothing

                    GRD1 = DirectCast(GetProbabilityGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                    kyFont = GRD1.Font.Size
                    kyFont *= 1.1
                    GRD1.Font = New Font(GRD1.Font.Name, CSng(kyFont), GRD1.Font.Style, GRD1.Font.Unit)
                    e.Handled = True
                    GRD1 = Nothing

                    GRD2 = DirectCast(GetLeftProbabilityGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                    kyFont = GRD2.Font.Size
                    kyFont *= 1.1
                    GRD2.Font = New Font(GRD2.Font.Name, CSng(kyFont), GRD2.Font.Style, GRD2.Font.Unit)
                    e.Handled = True
                    GRD2 = Nothing

                Case "'"c, "-"c
                    GRD3 = DirectCast(GetListGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                    kyFont = GRD3.Font.Size
                    ' Dividing by the same factor undoes a zoom-in, apart from rounding: 11 / 1.1
                    ' returns to 10 pt.
                    kyFont /= 1.1
                    GRD3.Font = New Font(GRD3.Font.Name, CSng(kyFont), GRD3.Font.Style, GRD3.Font.Unit)
                    e.Handled = True
                    GRD3 = Nothing

                    GRD4 = DirectCast(GetProbabilityGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                    kyFont = GRD4.Font.Size
                    kyFont /= 1.1
                    GRD4.Font = New Font(GRD4.Font.Name, CSng(kyFont), GRD4.Font.Style, GRD4.Font.Unit)
                    e.Handled = True
                    GRD4 = Nothing

                    GRDTemp = DirectCast(GetLeftProbabilityGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                    kyFont = GRDTemp.Font.Size
                    kyFont /= 1.1
                    GRDTemp.Font = New Font(GRDTemp.Font.Name, CSng(kyFont), GRDTemp.Font.Style, GRDTemp.Font.Unit)
                    e.Handled = True
                    GRDTemp = Nothing
            End Select

        End Sub
#End Region

    End Class
End Namespace
