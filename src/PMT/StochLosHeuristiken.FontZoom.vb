' Lets the user enlarge or shrink the font of the grid on the currently selected tab by typing a
' key on the form. Each key press replaces that grid's Font with a copy whose size is multiplied
' or divided by 1.1, keeping the name, style and unit.
Option Strict Off
Option Explicit On

Imports C1.Win.C1Sizer
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Drawing2D
Imports System.Drawing.Color
Imports System.Math
Imports System.Data.OleDb

Namespace PMT
Partial Public Class StochLosHeuristiken
    Inherits System.Windows.Forms.Form

#Region "Schriftgröße und Schriftart des Grids anpassen"

    ''' <summary>
    ''' Zooms only one grid at a time: the one belonging to the selected tab. Keys other than the
    ''' four zoom characters are ignored and left unhandled.
    ''' </summary>
    Private Sub HandleFontZoomKeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        Dim newHeight As Single
        ' Tab 0 maps to fg3, tab 1 to fgProt and tab 2 to fg1. Any other index leaves the key
        ' press untouched.
        Select Case TabControl1.SelectedIndex
            Case 0
                Select Case e.KeyChar
                    Case "+"c, "#"c
                        With fg3
                            newHeight = .Font.Size
                            ' Worked example: a 10-point font becomes 11 points, and another press
                            ' gives 12.1 points.
                            newHeight = newHeight * 1.1
                            ' A new Font is built because a Font's size cannot be changed in
                            ' place. It copies the old name, style and unit so only the size
                            ' differs.
                            .Font = New Font(.Font.Name, newHeight, .Font.Style, .Font.Unit)
                            ' Marking the key handled keeps the zoom character from being passed
                            ' on as ordinary typed input.
                            e.Handled = True
                        End With
                    Case "-"c, "'"c
                        With fg3
                            newHeight = .Font.Size
                            ' Dividing by the same factor, rather than multiplying by 0.9, makes
                            ' zoom-out undo zoom-in, up to float rounding. For example, 11 points
                            ' returns to 10.
                            newHeight = newHeight / 1.1
                            .Font = New Font(.Font.Name, newHeight, .Font.Style, .Font.Unit)
                            e.Handled = True
                        End With
                End Select
            Case 1
                Select Case e.KeyChar
                    Case "+"c, "#"c
                        ' Same logic as for fg3, applied to the protocol tab's grid.
                        With fgProt
                            newHeight = .Font.Size
                            newHeight = newHeight * 1.1
                            .Font = New Font(.Font.Name, newHeight, .Font.Style, .Font.Unit)
                            e.Handled = True
                        End With
                    Case "-"c, "'"c
                        With fgProt
                            newHeight = .Font.Size
                            newHeight = newHeight / 1.1
                            .Font = New Font(.Font.Name, newHeight, .Font.Style, .Font.Unit)
                            e.Handled = True
                        End With
                End Select
            Case 2
                Select Case e.KeyChar
                    Case "+"c, "#"c
                        ' Same logic again, applied to fg1 on the third tab.
                        With fg1
                            newHeight = .Font.Size
                            newHeight = newHeight * 1.1
                            .Font = New Font(.Font.Name, newHeight, .Font.Style, .Font.Unit)
                            e.Handled = True
                        End With
                    Case "-"c, "'"c
                        With fg1
                            newHeight = .Font.Size
                            newHeight = newHeight / 1.1
                            .Font = New Font(.Font.Name, newHeight, .Font.Style, .Font.Unit)
                            e.Handled = True
                        End With
                End Select
        End Select
    End Sub
#End Region

End Class
End Namespace
