' Part of the main form that saves the window state when the form closes and opens help. When
' FlexGridHelpers is ready, help requests open a path built from FlexGridHelpers.HelpFilePath
' joined with the ColorNames entry at key 10000. When it is not ready, they open
' UiDefaults.ContentTopic instead.
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1Tile
Imports System.Windows.Forms
Imports C1.Win.C1Sizer
Imports Geometry
Imports Helpers


Namespace PMT
Partial Public Class PMTMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents FavoritenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BottomToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents TopToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents RightToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents ContentPanel As System.Windows.Forms.ToolStripContentPanel
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents C1TileControl1 As C1.Win.C1Tile.C1TileControl
    Friend WithEvents Standortplanung As C1.Win.C1Tile.Group
    Friend WithEvents Tile1 As C1.Win.C1Tile.Tile
    Friend WithEvents Tile2 As C1.Win.C1Tile.Tile
    Friend WithEvents Tile3 As C1.Win.C1Tile.Tile
    Friend WithEvents mapImgTemplate As C1.Win.C1Tile.Template
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider

    Private Overloads Sub OnFormClosing(sender As Object, e As FormClosingEventArgs)


        ' Any state other than Maximized, including Minimized, stores False. The flag is set
        ' before WriteSettingsXml runs, so that call sees the current state.
        If Not (Me.WindowState = FormWindowState.Maximized) Then
            UiDefaults.IsMaximized = False
        Else
            UiDefaults.IsMaximized = True
        End If


        WriteSettingsXml()
    End Sub

    ''' <summary>
    ''' Builds the same path as OnHelpRequested but skips the FlexGridHelpers.IsReady check.
    ''' </summary>
    Public Sub HilfeAufrufen()
        Dim _moduleid As String = FlexGridHelpers.HelpFilePath & FlexGridHelpers.ColorNames(10000)
        Help.ShowHelp(Me, _moduleid)
    End Sub

    Private Sub OnHelpRequested(sender As Object, hlpevent As HelpEventArgs)

        ' While FlexGridHelpers is not ready, the general topic is shown and the ColorNames lookup
        ' is never reached.
        If Not FlexGridHelpers.IsReady Then

            Help.ShowHelp(Me, UiDefaults.ContentTopic)
            Exit Sub
        End If

        Dim strModuleID As String
        strModuleID = FlexGridHelpers.HelpFilePath & FlexGridHelpers.ColorNames(10000)
        Help.ShowHelp(Me, strModuleID)
    End Sub

    Private Sub ShowHelpTile()
        ' The help tile is built for the default screen and shown with this form as its owner.
        ShowFormDialog(GetHelpTile(GetDefaultScreen()), Me)
    End Sub

End Class
End Namespace
