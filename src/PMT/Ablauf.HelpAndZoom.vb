' Opens help for the form and lets the user scale the fonts of the Glsys, Ergeb and List2 grids
' from the keyboard. HilfeAufrufen and the HelpRequested handler build the same help path from
' Helpers.FlexGridHelpers. The key handler scales all three grids together, then resizes the sizer
' row so it follows the new Glsys row height.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class Ablauf
    Inherits System.Windows.Forms.Form


    Sub HilfeAufrufen()
        Dim URL As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(25200)
        Call Help.ShowHelp(Me, URL)
    End Sub

    Private Overloads Sub OnHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' When IsReady is false, help opens Geometry.UiDefaults.ContentTopic by topic id instead
        ' of the path used by HilfeAufrufen.
        If Helpers.FlexGridHelpers.IsReady Then
            Dim strHilfeKapitel As String
            strHilfeKapitel = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(25200)
            Call Help.ShowHelp(Me, strHilfeKapitel)
        Else
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, 21822)
        End If
    End Sub

    Private Sub OnGridKeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress

        '*** Anpassung der Schriftgröße von C1FlexGrids
        Dim grid As C1FlexGrid, font_size As Single

        '*** ESC abfangen
        If e.KeyChar = Chr(27) Then
            Exit Sub
        End If

        ' Zooming works only while showHelpHints is set; otherwise every key is ignored here and
        ' no resize happens.
        If Not Geometry.UiDefaults.showHelpHints Then
            Exit Sub
        End If

        ' Anpassung der Schriftgröße für alle Grids

        If e.KeyChar = Chr(043) OrElse e.KeyChar = "#"c Then 'plus
            grid = Glsys
            font_size = grid.Font.Size
            font_size = font_size * 1.1
            grid.Font = New Font(grid.Font.Name, font_size, grid.Font.Style, grid.Font.Unit)
            e.Handled = True

            grid = Ergeb
            font_size = grid.Font.Size
            font_size = font_size * 1.1
            grid.Font = New Font(grid.Font.Name, font_size, grid.Font.Style, grid.Font.Unit)
            e.Handled = True

            grid = List2
            font_size = grid.Font.Size
            font_size = font_size * 1.1
            grid.Font = New Font(grid.Font.Name, font_size, grid.Font.Style, grid.Font.Unit)
            e.Handled = True

        ElseIf e.KeyChar = Chr(045) OrElse e.KeyChar = "'"c Then 'minus
            grid = Glsys
            font_size = grid.Font.Size
            font_size = font_size / 1.1
            grid.Font = New Font(grid.Font.Name, font_size, grid.Font.Style, grid.Font.Unit)
            e.Handled = True

            grid = Ergeb
            font_size = grid.Font.Size
            font_size = font_size / 1.1
            grid.Font = New Font(grid.Font.Name, font_size, grid.Font.Style, grid.Font.Unit)
            e.Handled = True

            grid = List2
            font_size = grid.Font.Size
            font_size = font_size / 1.1
            grid.Font = New Font(grid.Font.Name, font_size, grid.Font.Style, grid.Font.Unit)
            e.Handled = True
        End If
        ' Runs for any key that passes the checks above, not only zoom keys. Sizer row 1 becomes
        ' GroupBox1's height plus eight times the displayed height of Glsys row 0. Any exception
        ' is swallowed so the key press never fails.
        Try
            C1Sizer1.Grid.Rows(1).Size = GroupBox1.Height + Glsys.Rows(0).HeightDisplay * 8
        Catch
        End Try
    End Sub

End Class
End Namespace
