' Lets the user zoom the text of nine C1FlexGrid tables on the form from the keyboard. A
' form-level KeyPress handler scales each grid's font up or down by a factor of 1.1 per keystroke.
' The grids are fetched through the GetDataGroup, GetConstantsGroup and GetList getters, each
' passed the form itself. Every grid is scaled from its own current size, so grids that start at
' different sizes keep their ratio.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class DiagramForm
    Inherits Form

    ''' <summary>
    ''' Each grid is rescaled in a fixed order, so if a getter or cast fails partway, the grids
    ''' before it keep their new size and the rest do not.
    ''' </summary>
    Private Sub Zoom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        Dim fontSize As Single
        ' Character 27 is Escape; it returns before any grid is touched and leaves e.Handled
        ' unset.
        If e.KeyChar = ChrW(27) Then Exit Sub
        ' Zooming works only while Geometry.UiDefaults.showHelpHints is True; otherwise every key
        ' falls through unhandled.
        If Not Geometry.UiDefaults.showHelpHints Then Exit Sub
        Select Case e.KeyChar
            ' Both characters enlarge, and the steps compound: 10 pt becomes 11 pt, then 12.1 pt.
            Case "+"c, "#"c
                ' DirectCast requires the getter to return a C1FlexGrid; any other type raises
                ' InvalidCastException.
                With DirectCast(GetDataGroup0(Me), C1FlexGrid)
                    fontSize = .Font.Size
                    fontSize = fontSize * 1.1
                    ' A Font's size cannot be changed in place, so a new Font is built that keeps
                    ' the name, style and unit and changes only the size.
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    ' Setting Handled tells WinForms the character was consumed, so it is not
                    ' processed as ordinary input.
                    e.Handled = True
                End With
                With DirectCast(GetDataGroup1(Me), C1FlexGrid)
                    fontSize = .Font.Size
                    fontSize = fontSize * 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With DirectCast(GetDataGroup2(Me), C1FlexGrid)
                    fontSize = .Font.Size
                    fontSize = fontSize * 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With DirectCast(GetConstantsGroup0(Me), C1FlexGrid)
                    fontSize = .Font.Size
                    fontSize = fontSize * 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With DirectCast(GetConstantsGroup1(Me), C1FlexGrid)
                    fontSize = .Font.Size
                    fontSize = fontSize * 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With DirectCast(GetConstantsGroup2(Me), C1FlexGrid)
                    fontSize = .Font.Size
                    fontSize = fontSize * 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With DirectCast(GetList1(Me), C1FlexGrid)
                    fontSize = .Font.Size
                    fontSize = fontSize * 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With DirectCast(GetList20(Me), C1FlexGrid)
                    fontSize = .Font.Size
                    fontSize = fontSize * 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With DirectCast(GetList21(Me), C1FlexGrid)
                    fontSize = .Font.Size
                    fontSize = fontSize * 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
            ' Both characters shrink by dividing by 1.1, the inverse of the enlarge step. One
            ' press each way returns to about the original size: 12.1 pt becomes 11 pt, then 10
            ' pt, though small floating-point drift can remain.
            Case "-"c, "'"c
                With DirectCast(GetDataGroup0(Me), C1FlexGrid)
                    fontSize = .Font.Size
                    fontSize = fontSize / 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With DirectCast(GetDataGroup1(Me), C1FlexGrid)
                    fontSize = .Font.Size
                    fontSize = fontSize / 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With DirectCast(GetDataGroup2(Me), C1FlexGrid)
                    fontSize = .Font.Size
                    fontSize = fontSize / 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With DirectCast(GetConstantsGroup0(Me), C1FlexGrid)
                    fontSize = .Font.Size
                    fontSize = fontSize / 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With DirectCast(GetConstantsGroup1(Me), C1FlexGrid)
                    fontSize = .Font.Size
                    fontSize = fontSize / 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With DirectCast(GetConstantsGroup2(Me), C1FlexGrid)
                    fontSize = .Font.Size
                    fontSize = fontSize / 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With DirectCast(GetList1(Me), C1FlexGrid)
                    fontSize = .Font.Size
                    fontSize = fontSize / 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With DirectCast(GetList20(Me), C1FlexGrid)
                    fontSize = .Font.Size
                    fontSize = fontSize / 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                ' This is the last of the nine grids; keys other than the four zoom characters
                ' match no Case and leave the event unhandled.
                With DirectCast(GetList21(Me), C1FlexGrid)
                    fontSize = .Font.Size
                    fontSize = fontSize / 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
        End Select
    End Sub
End Class
End Namespace
