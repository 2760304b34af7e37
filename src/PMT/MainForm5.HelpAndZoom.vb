' Opens the help file for the form and lets single keystrokes scale the fonts of three grids and
' the zoom of a flow control. The help path is built by joining HelpFilePath with an entry from
' the ColorNames table, and HilfeAufrufen and the ready branch of OnHelpRequested use the same
' path. When FlexGridHelpers is not ready, OnHelpRequested opens a topic by id instead. The
' KeyPress handler scales by 1.1 per press, so a grow step and a shrink step cancel each other.
Namespace PMT
Partial Public Class MainForm5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the whole help file with no topic selected, using the same path expression as
    ''' OnHelpRequested.
    ''' </summary>
    Public Sub HilfeAufrufen()
        Dim name As String = DirectCast(ConcatStrings(Helpers.FlexGridHelpers.HelpFilePath, Helpers.FlexGridHelpers.ColorNames(35100)), String)
        Help.ShowHelp(Me, name)

    End Sub
    Private Sub OnHelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs)
        Dim HilfeName As String

        ' When the helpers are not ready, the method opens a topic by id through ShowHelpNavigator
        ' and returns before HelpFilePath is read, so only the ready case reaches the plain file
        ' call below.
        If Helpers.FlexGridHelpers.IsReady Then

        Else

            ShowHelpNavigator(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, ConvertIndexToValue(32920))
            Exit Sub

        End If
        HilfeName = DirectCast(ConcatStrings(Helpers.FlexGridHelpers.HelpFilePath, Helpers.FlexGridHelpers.ColorNames(35100)), String)
        Help.ShowHelp(Me, HilfeName)
    End Sub
    Private Sub MainForm5_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim sizeFonts As Single
        ' Escape leaves the handler at once without setting Handled, so other handling still
        ' receives it.
        If e.KeyChar = ChrW(27) Then
            Exit Sub
        End If
        ' The zoom keys work only while showHelpHints is set; otherwise every key passes through
        ' unhandled.
        If Not Geometry.UiDefaults.showHelpHints Then
            Exit Sub
        End If
        Select Case e.KeyChar
            ' Each grid's font is replaced by a new Font with the same name, style and unit, and
            ' only the size changes. A Font's size cannot be changed in place. Presses compound:
            ' 10 pt becomes 11, then 12.1.
            Case "#"c, "+"c
                Dim systemGrid As C1.Win.C1FlexGrid.C1FlexGrid = DirectCast(GetSystemGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                sizeFonts = GetFontSize(GetGridFont(systemGrid))
                sizeFonts = CSng(sizeFonts * 1.1)
                SetGridFont(systemGrid, New Font(DirectCast(GetFontName(GetGridFont(systemGrid)), String), sizeFonts, GetFontStyle(GetGridFont(systemGrid)), GetFontUnit(GetGridFont(systemGrid))))
                e.Handled = True
                systemGrid = Nothing

                Dim grid1 As C1.Win.C1FlexGrid.C1FlexGrid = DirectCast(GetGrid1(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                sizeFonts = GetFontSize(GetGridFont(grid1))
                sizeFonts = CSng(sizeFonts * 1.1)
                SetGridFont(grid1, New Font(DirectCast(GetFontName(GetGridFont(grid1)), String), sizeFonts, GetFontStyle(GetGridFont(grid1)), GetFontUnit(GetGridFont(grid1))))
                e.Handled = True
                grid1 = Nothing

                Dim grid2 As C1.Win.C1FlexGrid.C1FlexGrid = DirectCast(GetGrid2(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                sizeFonts = GetFontSize(GetGridFont(grid2))
                sizeFonts = CSng(sizeFonts * 1.1)
                SetGridFont(grid2, New Font(DirectCast(GetFontName(GetGridFont(grid2)), String), sizeFonts, GetFontStyle(GetGridFont(grid2)), GetFontUnit(GetGridFont(grid2))))
                e.Handled = True
                grid2 = Nothing
            Case "'"c, "-"c
                Dim systemGrid As C1.Win.C1FlexGrid.C1FlexGrid = DirectCast(GetSystemGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                sizeFonts = GetFontSize(GetGridFont(systemGrid))
                ' Dividing by the same 1.1 undoes one grow step, so 11 pt returns to 10. Repeated
                ' presses keep shrinking geometrically.
                sizeFonts = CSng(sizeFonts / 1.1)
                SetGridFont(systemGrid, New Font(DirectCast(GetFontName(GetGridFont(systemGrid)), String), sizeFonts, GetFontStyle(GetGridFont(systemGrid)), GetFontUnit(GetGridFont(systemGrid))))
                e.Handled = True
                systemGrid = Nothing

                Dim grid1 As C1.Win.C1FlexGrid.C1FlexGrid = DirectCast(GetGrid1(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                sizeFonts = GetFontSize(GetGridFont(grid1))
                sizeFonts = CSng(sizeFonts / 1.1)
                SetGridFont(grid1, New Font(DirectCast(GetFontName(GetGridFont(grid1)), String), sizeFonts, GetFontStyle(GetGridFont(grid1)), GetFontUnit(GetGridFont(grid1))))
                e.Handled = True
                grid1 = Nothing

                Dim grid2 As C1.Win.C1FlexGrid.C1FlexGrid = DirectCast(GetGrid2(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                sizeFonts = GetFontSize(GetGridFont(grid2))
                sizeFonts = CSng(sizeFonts / 1.1)
                SetGridFont(grid2, New Font(DirectCast(GetFontName(GetGridFont(grid2)), String), sizeFonts, GetFontStyle(GetGridFont(grid2)), GetFontUnit(GetGridFont(grid2))))
                e.Handled = True
                grid2 = Nothing
            ' The parenthesis keys zoom the flow control instead of the grid fonts: zoom 1.0
            ' becomes 1.1 on '(' and returns to 1.0 on ')'. RefreshControl then redraws the
            ' control at the new scale.
            Case "("c
                Dim flow As Object = GetAddFlow(Me)
                SetZoom(flow, CSng(GetZoom(flow) * 1.1))
                RefreshControl(flow)
                e.Handled = True
            Case ")"c
                Dim flow As Object = GetAddFlow(Me)
                SetZoom(flow, CSng(GetZoom(flow) / 1.1))
                RefreshControl(flow)
                e.Handled = True
        End Select


    End Sub

End Class
End Namespace
