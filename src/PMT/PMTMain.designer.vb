Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PMTMain
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Components IsNot Nothing Then
                Components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private Components As System.ComponentModel.IContainer

    Friend WithEvents MainContextMenu As ContextMenuStrip
    Friend WithEvents FavoritesMenuItem As ToolStripMenuItem
    Friend WithEvents BottomPanel As ToolStripPanel
    Friend WithEvents TopPanel As ToolStripPanel
    Friend WithEvents RightPanel As ToolStripPanel
    Friend WithEvents LeftToolStripPanel As ToolStripPanel
    Friend WithEvents ContentHost As ToolStripContentPanel
    Friend WithEvents SizerControl As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TileControl As C1.Win.C1Tile.C1TileControl
    Friend WithEvents SiteGroup As C1.Win.C1Tile.Group
    Friend WithEvents FirstTile As C1.Win.C1Tile.Tile
    Friend WithEvents SecondTile As C1.Win.C1Tile.Tile
    Friend WithEvents ThirdTile As C1.Win.C1Tile.Tile
    Friend WithEvents SubgroupTemplate As C1.Win.C1Tile.Template
    Friend WithEvents MapImageTemplate As C1.Win.C1Tile.Template
    Friend WithEvents SaveDialog As SaveFileDialog
    Friend WithEvents OpenDialog As OpenFileDialog
    Friend WithEvents MainPanel As Panel
    Friend WithEvents AppHelpProvider As HelpProvider

    Private IsInitialized As Boolean
End Class
End Namespace
