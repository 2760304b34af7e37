' Adds a larger-font help entry to the main menu at runtime, opens help on request, and lets keys
' zoom the font of grid list2. The constructor builds and inserts the menu item,
' HandleHelpRequested picks a help source, and HandleKeyPressZoom rescales list2's font. Zooming
' works only while Geometry.UiDefaults.showHelpHints is set.
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart


Namespace PMT
Partial Public Class ChartGridForm2
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
        Try
            Dim helpMenuItem As New ToolStripMenuItem
            With helpMenuItem
                .Text = LookupObject(2650)
                ' The new font keeps the default name, style and unit but is two units larger, so
                ' the help entry stands out from the other items.
                .Font = New Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                AddHandler helpMenuItem.Click, AddressOf OnHelpClick
            End With
            ' Inserting at Count - 1 puts the help entry just before the current last item; with
            ' an empty strip or no MainMenuStrip the insert throws, the Catch swallows it, and the
            ' form opens without the entry.
            Dim itemCount As Integer = Me.MainMenuStrip.Items.Count
            Me.MainMenuStrip.Items.Insert(itemCount - 1, helpMenuItem)
        Catch ex As Exception
        End Try
    End Sub


    Private Sub OnExitClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub


    Public Sub HilfeAufrufen()
        Dim crRTF As String
        crRTF = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(24510)
        Call Help.ShowHelp(Me, crRTF)
    End Sub

    Private Sub HandleHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Dim crRTF As String
        Try
            ' When the helpers report ready, a file built from HelpFilePath is shown; otherwise
            ' the fallback topic is opened by id.
            If Helpers.FlexGridHelpers.IsReady = True Then
                crRTF = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(24510)
                Help.ShowHelp(Me, crRTF)
            Else
                Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, LookupObject(124368))   'Hinweis den User auf die Darstellungsmöglichkeiten der Anbindung einer Hilfe 
            End If
        Catch ex As Exception : End Try
    End Sub

    Private Sub HandleKeyPressZoom(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress
        Dim iSchr As Char
        Dim Grid As C1.Win.C1FlexGrid.C1FlexGrid
        Dim FontSize As Single

        Try
            ' Escape (character 27) is ignored, so the form never treats it as a zoom key.
            If e.KeyChar <> Chr(27) Then
                If Geometry.UiDefaults.showHelpHints Then
                    iSchr = e.KeyChar
                    ' Splitting at the apostrophe (39) narrows the checks: '#' (35) and ''' fall
                    ' below, '+' (43) and '-' (45) above.
                    If iSchr <= Chr(39) Then
                        If iSchr = "#"c Then
                            Grid = list2
                            FontSize = Grid.Font.Size
                            ' Each press scales by 1.1, so 10 becomes 11 and a shrink key returns
                            ' 11 to 10; repeated presses compound.
                            Grid.Font = New Font(Grid.Font.Name, FontSize * 1.1, Grid.Font.Style, Grid.Font.Unit)
                            e.Handled = True
                        Else
                            If iSchr = "'"c Then
                                Grid = list2
                                FontSize = Grid.Font.Size
                                Grid.Font = New Font(Grid.Font.Name, FontSize / 1.1, Grid.Font.Style, Grid.Font.Unit)
                                e.Handled = True
                            End If
                        End If
                    Else
                        If iSchr = "+"c Then
                            Grid = list2
                            FontSize = Grid.Font.Size
                            Grid.Font = New Font(Grid.Font.Name, FontSize * 1.1, Grid.Font.Style, Grid.Font.Unit)
                            e.Handled = True
                        Else
                            If iSchr = "-"c Then
                                Grid = list2
                                FontSize = Grid.Font.Size
                                Grid.Font = New Font(Grid.Font.Name, FontSize / 1.1, Grid.Font.Style, Grid.Font.Unit)
                                e.Handled = True
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        Finally
        End Try
    End Sub

End Class
End Namespace
