' Provides help and keyboard font zoom for the form. A help request opens a topic from the
' helper's file path when that helper is ready, or else a fixed intro page. Certain key presses
' scale the focused grid's font by a factor of 1.1.
Imports Lassalle.Flow

Namespace PMT
Partial Public Class StaticUncertainty
    Inherits System.Windows.Forms.Form

#Region "Flags and variables declaration"

#End Region

#Region "Form Events"
    Private Sub StaticUncertainty_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        If Helpers.FlexGridHelpers.IsReady Then
            Help.ShowHelp(Me, Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(27110))
        Else
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.Topic, "Introduction/Static_uncertainty_distributions.htm")

        End If
    End Sub

#End Region

#Region "Controls Events"

    Private Sub HandleGridKeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        Select Case e.KeyChar
            Case "'"c, "-"c
                If _autoScale = True Then Exit Sub
                ' The focused control must be a C1FlexGrid for this assignment to work.
                Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = Me.ActiveControl
                Dim fontSize As Double = grid.Font.Size
                ' For example, 11 pt becomes 10 pt here, and growing 10 pt gives 11 pt.
                fontSize /= 1.1
                ' A new Font is built because an existing font's size cannot be changed.
                grid.Font = New Font(grid.Font.FontFamily.Name, fontSize, grid.Font.Style, grid.Font.Unit)
                ' Marks the key as consumed so the zoom character is not also taken as typed
                ' input.
                e.Handled = True
                grid = Nothing
            Case "#"c, "+"c
                Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = Me.ActiveControl
                Dim fontSize As Double = grid.Font.Size
                fontSize *= 1.1
                grid.Font = New Font(grid.Font.FontFamily.Name, fontSize, grid.Font.Style, grid.Font.Unit)
                e.Handled = True
                grid = Nothing
        End Select
    End Sub

#End Region

End Class
End Namespace
