' Handles closing, help and keyboard zoom for the Gantt chart form. Help opens a page built from
' the help path and a lookup entry, or falls back to a topic ID when the helpers are not ready.
' Key presses scale the fonts of both grids together, then refit the sizer's second row to the
' grid height.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer

Namespace PMT
Partial Public Class GanttChartForm
    Inherits System.Windows.Forms.Form



    Private Sub OnExitClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _exitMenuItem.Click
        Call Me.Dispose()
        Call Me.Close()
    End Sub

#Region "Hilfefunktionen"

    ''' <summary>
    ''' Aufrufen der zugehörigen Hilfeseite zu diesem Fenster
    ''' </summary>
    Public Sub HilfeAufrufen()
        Dim strSeite As String = CStr(Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(25230))
        Help.ShowHelp(Me, strSeite)
    End Sub
    Private Sub OnHelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Dim strSeite As String

        ' When the helpers are not ready, help opens by topic ID; otherwise it opens the same page
        ' as HilfeAufrufen.
        If Not Helpers.FlexGridHelpers.IsReady Then
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, GetLookupItem(202968))
        Else
            strSeite = CStr(Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(25230))
            Help.ShowHelp(Me, strSeite)
        End If
    End Sub
#End Region

#Region "Edit-Funktionen"
    Private Sub fgGrid_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        Dim fontSize As Single
        Dim t As Char

        ' Escape is ignored, and nothing below runs unless showHelpHints is set.
        If e.KeyChar = ChrW(27) Then Exit Sub
        If Not Geometry.UiDefaults.showHelpHints Then Exit Sub

        t = e.KeyChar()

        Select Case t
            Case "+"c, "#"c
                With CType(GetGlsys(Me), C1FlexGrid)
                    fontSize = .Font.Size
                    ' Multiplying and dividing by 1.1 undo each other, e.g. 10 pt becomes 11 on
                    ' "+" and back to 10 on "-". A new Font is built because its size cannot be
                    ' set in place.
                    fontSize = fontSize * 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With CType(GetListControl(Me), C1FlexGrid)
                    fontSize = .Font.Size
                    fontSize = fontSize * 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
            Case "-"c, "'"c
                With CType(GetGlsys(Me), C1FlexGrid)
                    fontSize = .Font.Size
                    fontSize = fontSize / 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With CType(GetListControl(Me), C1FlexGrid)
                    fontSize = .Font.Size
                    fontSize = fontSize / 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
        End Select

        ' Runs after every key that passes the checks, not only the zoom keys. For example, a 20
        ' px header row with 5 rows gives 140 px when loaded, otherwise 120 px.
        If Me.LoadSucceeded Then
            CType(GetC1Sizer(Me), C1Sizer).Grid.Rows(1).Size = CType(GetGlsys(Me), C1FlexGrid).Rows(0).HeightDisplay * (_rowCount + 2)
        Else
            CType(GetC1Sizer(Me), C1Sizer).Grid.Rows(1).Size = CType(GetGlsys(Me), C1FlexGrid).Rows(0).HeightDisplay * (_rowCount + 1)
        End If
    End Sub

#End Region
End Class
End Namespace
