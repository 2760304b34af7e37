' Shows help for the form and lets the keyboard zoom its grids and flow view. Help comes either
' from HilfeAufrufen or from the form's HelpRequested event, and the event handler picks its
' source based on FlexGridHelpers.IsReady. Key presses are handled only while
' UiDefaults.showHelpHints is set. They scale the fonts of four grids fetched from the form, or
' the zoom of a flow object, by a factor of 1.1. Each new grid font goes through SetZoomFont,
' which records it in zoomFonts so that it can be disposed once a later zoom replaces it.
Imports Geometry
Imports Helpers

Namespace PMT
    Partial Public Class flabgl
        Inherits Form

        ''' <summary>
        ''' Ignores both arguments and has no effect when called.
        ''' </summary>
        Private Sub HandleNoOpEvent(sender As Object, e As EventArgs)
        End Sub

        ''' <summary>
        ''' Holds the fonts created by SetZoomFont. A font's membership here is what permits its
        ''' disposal after it is replaced on a grid.
        ''' </summary>
        Private zoomFonts As New List(Of Font)

        ' Fonts created for zooming are disposed once replaced; fonts supplied elsewhere are left alone.
        Private Sub SetZoomFont(grid As C1.Win.C1FlexGrid.C1FlexGrid, newFont As Font)
            Dim oldFont As Font = grid.Font
            ' The new font is assigned before the old one is disposed, so the grid never holds a
            ' disposed font.
            grid.Font = newFont
            ' Remove returns True only for a font this class created. A grid's initial font is
            ' therefore never disposed here.
            If zoomFonts.Remove(oldFont) Then oldFont.Dispose()
            zoomFonts.Add(newFont)
        End Sub

        ''' <summary>
        ''' Builds the same path that HandleHelpRequested uses when FlexGridHelpers.IsReady is true,
        ''' but does not test IsReady itself.
        ''' </summary>
        Public Sub HilfeAufrufen()
            ''==========================================================================================
            ''Routine:		HilfeAufrufen
            ''
            ''Beschreibung:	Aufruf des Hilfethemas
            ''
            ''Übergabeparameter:	keine
            ''
            ''Returnwerte:	keine
            ''==========================================================================================

            Dim HilfeThema As String = FlexGridHelpers.HelpFilePath & FlexGridHelpers.ColorNames(13100)
            Help.ShowHelp(Me, HilfeThema)
        End Sub

        Private Sub HandleHelpRequested(sender As Object, hevent As HelpEventArgs) Handles Me.HelpRequested
            Dim HilfeThema As String

            ' When not ready, opens topic id 59410 in UiDefaults.ContentTopic. Otherwise opens the
            ' file path built from HelpFilePath and a ColorNames entry.
            If FlexGridHelpers.IsReady = False Then
                Help.ShowHelp(Me, UiDefaults.ContentTopic, HelpNavigator.TopicId, 59410)
            Else
                HilfeThema = FlexGridHelpers.HelpFilePath & FlexGridHelpers.ColorNames(13100)
                Help.ShowHelp(Me, HilfeThema)
            End If

        End Sub

        Private Sub HandleKeyPressFontZoom(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
            ''==========================================================================================
            ''Routine:		HandleKeyPressFontZoom
            ''
            ''Beschreibung:	Verarbeitung von Tastatureingaben
            ''
            ''Returnwerte:	keine
            ''==========================================================================================
            Dim newSize As Single
            Dim keyChar As Char

            ' Character 27 (Escape) leaves the handler without setting e.Handled.
            If e.KeyChar = ChrW(27) Then
                Exit Sub
            End If

            ' While UiDefaults.showHelpHints is false, every key passes through unhandled.
            If UiDefaults.showHelpHints Then
                keyChar = e.KeyChar
                Select Case keyChar
                    ' Enlarges each of the four grids to 1.1 times its current size while keeping
                    ' name, style and unit. For example, 10 pt becomes 11 pt, then 12.1 pt on the
                    ' next press.
                    Case "#"c, "+"c
                        ' DirectCast throws if the returned object is not a C1FlexGrid, and any
                        ' grid after it in this sequence then keeps its old size.
                        Dim systemGrid As C1.Win.C1FlexGrid.C1FlexGrid = DirectCast(GetGlobalSystemGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                        newSize = systemGrid.Font.Size
                        newSize = newSize * 1.1
                        SetZoomFont(systemGrid, New Font(systemGrid.Font.Name, newSize, systemGrid.Font.Style, systemGrid.Font.Unit))
                        e.Handled = True
                        ' Clearing the local only drops this reference, because the font itself is
                        ' still tracked in zoomFonts.
                        systemGrid = Nothing

                        Dim inputGrid As C1.Win.C1FlexGrid.C1FlexGrid = DirectCast(GetInputGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                        newSize = inputGrid.Font.Size
                        newSize = newSize * 1.1
                        SetZoomFont(inputGrid, New Font(inputGrid.Font.Name, newSize, inputGrid.Font.Style, inputGrid.Font.Unit))
                        e.Handled = True
                        inputGrid = Nothing

                        Dim protocolGrid As C1.Win.C1FlexGrid.C1FlexGrid = DirectCast(GetProtocolGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                        newSize = protocolGrid.Font.Size
                        newSize = newSize * 1.1
                        SetZoomFont(protocolGrid, New Font(protocolGrid.Font.Name, newSize, protocolGrid.Font.Style, protocolGrid.Font.Unit))
                        e.Handled = True
                        protocolGrid = Nothing

                        Dim outputGrid As C1.Win.C1FlexGrid.C1FlexGrid = DirectCast(GetOutputGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                        newSize = outputGrid.Font.Size
                        newSize = newSize * 1.1
                        SetZoomFont(outputGrid, New Font(outputGrid.Font.Name, newSize, outputGrid.Font.Style, outputGrid.Font.Unit))
                        e.Handled = True
                        outputGrid = Nothing

                    ' Divides each size by 1.1, so one "+" followed by one "-" takes 10 pt back to
                    ' 10 pt apart from Single rounding. Nothing in this handler sets a lower bound
                    ' on repeated presses.
                    Case "'"c, "-"c
                        Dim systemGrid As C1.Win.C1FlexGrid.C1FlexGrid = DirectCast(GetGlobalSystemGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                        newSize = systemGrid.Font.Size
                        newSize = newSize / 1.1
                        SetZoomFont(systemGrid, New Font(systemGrid.Font.Name, newSize, systemGrid.Font.Style, systemGrid.Font.Unit))
                        e.Handled = True
                        systemGrid = Nothing

                        Dim inputGrid As C1.Win.C1FlexGrid.C1FlexGrid = DirectCast(GetInputGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                        newSize = inputGrid.Font.Size
                        newSize = newSize / 1.1
                        SetZoomFont(inputGrid, New Font(inputGrid.Font.Name, newSize, inputGrid.Font.Style, inputGrid.Font.Unit))
                        e.Handled = True
                        inputGrid = Nothing

                        Dim protocolGrid As C1.Win.C1FlexGrid.C1FlexGrid = DirectCast(GetProtocolGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                        newSize = protocolGrid.Font.Size
                        newSize = newSize / 1.1
                        SetZoomFont(protocolGrid, New Font(protocolGrid.Font.Name, newSize, protocolGrid.Font.Style, protocolGrid.Font.Unit))
                        e.Handled = True
                        protocolGrid = Nothing

                        Dim outputGrid As C1.Win.C1FlexGrid.C1FlexGrid = DirectCast(GetOutputGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                        newSize = outputGrid.Font.Size
                        newSize = newSize / 1.1
                        SetZoomFont(outputGrid, New Font(outputGrid.Font.Name, newSize, outputGrid.Font.Style, outputGrid.Font.Unit))
                        e.Handled = True
                        outputGrid = Nothing

                    ' Multiplies the flow zoom by 1.1 in Double and narrows it with CSng. The
                    ' control is then refreshed so the new zoom is drawn.
                    Case "("c
                        Dim flow As Object = GetAddFlow(Me)
                        SetFlowZoom(flow, CSng(GetFlowZoom(flow) * 1.1))
                        RefreshControl(flow)
                        e.Handled = True

                    ' Divides the flow zoom by 1.1, which undoes one "(" press apart from
                    ' rounding.
                    Case ")"c
                        Dim flow As Object = GetAddFlow(Me)
                        SetFlowZoom(flow, CSng(GetFlowZoom(flow) / 1.1))
                        RefreshControl(flow)
                        e.Handled = True

                End Select
            End If
        End Sub

    End Class
End Namespace
