' Builds a tile-based help screen when the form loads. Load clears the tile control's designer
' groups, adds a navigation group and a help group in code, hooks each tile's Click to a handler
' in this class, then colours every tile. The handlers close the form, open the options dialog on
' its language tab, show the about box, compare the application version with one read from a web
' page, open a support page in the browser or show the help file. SetTileColors has to run after
' both groups exist, because it only reaches tiles already inside C1TileControl1. ApplyColorScheme
' maps a scheme number to a full set of tile colours.
Imports System.Windows.Forms
Imports System.Resources

Namespace PMT
''' <summary>
''' Keeps no state of its own beyond the designer controls; the tile groups inside C1TileControl1
''' are rebuilt from scratch each time Load runs.
''' </summary>
Public Class frmHilfeKachel

    ''' <summary>
    ''' InitializeComponent must run here so that C1TileControl1 and ButtonBack exist before the
    ''' Load handler configures them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Ereignisroutinen"

    ''' <summary>
    ''' Start des Startformulars
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub frmHilfeKachel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs the shared control setup first, so that the size, font and colour settings below
        ' are applied after it and take precedence over anything it sets on the same properties.
        Helpers.FlexGridHelpers.ConfigureFormControls(Me)
        ' The shared StartMaximized flag picks the window state: maximized when it is set, Normal
        ' otherwise (see the check two lines further down).
        If Geometry.UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
        Me.StartPosition = FormStartPosition.WindowsDefaultLocation
        If Not Geometry.UiDefaults.StartMaximized Then Me.WindowState = FormWindowState.Normal
        ' Size and MinimumSize are both 566 by 566, so the form opens at its smallest allowed size
        ' and can only grow from there.
        Me.MinimumSize = New System.Drawing.Size(566, 566)
        Me.Size = New System.Drawing.Size(566, 566)
        Me.Text = Localization.SharedState.HelpTitle

        With Me.C1TileControl1
            .Text = ""
            ' Font takes its em size as a Single, so the product of the two shared scale values is
            ' converted with CSng before the font is built.
            .Font = New System.Drawing.Font("Microsoft Sans Serif", CSng(Geometry.UiDefaults.Scale13 * Geometry.UiDefaults.Scale1Point1))
            .TileBackColor = Color.DarkRed
            .BackColor = Geometry.UiDefaults.MintCreamColor
            .HotBackColor = Color.LightGray
            .HotForeColor = Color.White
            .AllowChecking = False
            .GroupForeColor = Geometry.UiDefaults.MintCreamColor
            ' Each tile below has HorizontalSize 2, so with these settings a tile spans two
            ' 120-pixel cells plus the 10-pixel spacing between them.
            .CellHeight = 80
            .CellWidth = 120
            .CellSpacing = 10
            .GroupPadding = New System.Windows.Forms.Padding(4, 40, 4, 10)
            .GroupTextX = 4
            ' Clearing first drops every group made in the designer and makes sure that running
            ' this handler again does not add a second copy of each group.
            .Groups.Clear()
        End With

        Dim grpNavigation As New C1.Win.C1Tile.Group
        grpNavigation.Text = Localization.SharedState.HelpTitle
        With grpNavigation
            ' The back tile built below replaces this button and is hooked to the same
            ' ButtonBack_Click handler, so the button is hidden while its Click handler still does
            ' the closing.
            Me.ButtonBack.Visible = False

            Dim tileBack As New C1.Win.C1Tile.Tile
            tileBack.HorizontalSize = 2
            ' The back tile is the only one here that uses Text1 together with a Symbol; every
            ' other tile sets Text.
            tileBack.Text1 = Localization.SharedState.BackText
            tileBack.Symbol = CType(223, C1.Win.C1Tile.TileSymbol)
            ' ButtonBack_Click matches the EventHandler signature, so the tile can share it with
            ' the button's own Handles clause.
            AddHandler tileBack.Click, AddressOf Me.ButtonBack_Click
            .Tiles.Add(tileBack)

            Dim tileLanguage As New C1.Win.C1Tile.Tile
            tileLanguage.HorizontalSize = 2
            tileLanguage.Text = Localization.SharedState.SharedSlot017
            AddHandler tileLanguage.Click, AddressOf Me.SetupSpracheTileButton1_Click
            .Tiles.Add(tileLanguage)
        End With
        ' A group only becomes visible and reachable by SetTileColors once it has been added to
        ' the control's Groups collection.
        Me.C1TileControl1.Groups.Add(grpNavigation)

        Dim grpHelp As New C1.Win.C1Tile.Group
        grpHelp.Text = Localization.SharedState.HelpGroupTitle
        With grpHelp
            Dim tileAbout As New C1.Win.C1Tile.Tile
            tileAbout.HorizontalSize = 2
            ' This caption is a fixed literal, so it stays the same whatever language the other
            ' captions use.
            tileAbout.Text = "Info"
            AddHandler tileAbout.Click, AddressOf Me.AboutroundenTileButton1_Click
            .Tiles.Add(tileAbout)

            Dim tileTutorials As New C1.Win.C1Tile.Tile
            tileTutorials.HorizontalSize = 2
            tileTutorials.Text = Localization.SharedState.TutorialsText
            AddHandler tileTutorials.Click, AddressOf Me.btnWorkflowHilfe_Click
            .Tiles.Add(tileTutorials)

            Dim tileSupport As New C1.Win.C1Tile.Tile
            tileSupport.HorizontalSize = 2
            tileSupport.Text = Localization.SharedState.SupportText
            AddHandler tileSupport.Click, AddressOf Me.TileSupport_Click
            .Tiles.Add(tileSupport)

            Dim tileHelp As New C1.Win.C1Tile.Tile
            tileHelp.HorizontalSize = 2
            tileHelp.Text = Localization.SharedState.UserGuideText
            AddHandler tileHelp.Click, AddressOf Me.OnHelpClick
            .Tiles.Add(tileHelp)
        End With
        Me.C1TileControl1.Groups.Add(grpHelp)

        ' Must stay after both Groups.Add calls. A tile added later would keep the control
        ' defaults set in the With block above instead of these colours.
        Me.SetTileColors(Geometry.UiDefaults.PaddingValue)
    End Sub

    Private Sub FormResize_ChangeTiles(ByVal a As Object, ByVal b As EventArgs) Handles Me.ResizeEnd

    End Sub

#End Region

#Region "Funktionen"

    ''' <summary>
    ''' Setzt die Farben aller Kacheln und des Zurück-Buttons
    ''' </summary>
    Private Sub SetTileColors(ByVal farbschema As Integer)

        ' Walks every group and every tile inside it, so each tile's own BackColor and ForeColor
        ' override the control-wide TileBackColor set during Load.
        For Each grp As C1.Win.C1Tile.Group In Me.C1TileControl1.Groups
            For Each tl As C1.Win.C1Tile.Tile In grp.Tiles
                tl.BackColor = Geometry.UiDefaults.RedColor
                tl.ForeColor = Geometry.UiDefaults.WhiteColor
            Next
        Next

        ' The hidden back button is given the same colours as the tiles, so it matches them if it
        ' is ever shown again.
        Me.ButtonBack.BackColor = Geometry.UiDefaults.RedColor
        Me.ButtonBack.ForeColor = Geometry.UiDefaults.WhiteColor

    End Sub

    ''' <summary>
    ''' Kachel Eigenschaften festlegen
    ''' </summary>
    ''' <remarks>Für jedes Farbschema werden Kachel-, Markierungs-, Hover- und Schriftfarbe gesetzt.</remarks>
    Private Sub ApplyColorScheme(ByVal farbschema As Integer)

        ' Every colour starts as Color.Empty. A scheme number outside 0 to 24, the only values the
        ' Select Case handles, leaves all six as Empty, and those Empty values are then written to
        ' the control and to every tile.
        Dim tileColor As Color = Color.Empty
        Dim checkColor As Color = Color.Empty
        Dim hotColor As Color = Color.Empty
        Dim hotCheckColor As Color = Color.Empty
        Dim colorGray As Color = Color.Empty
        Dim tileForeColor As Color = Color.Empty

        ' Each case sets all six colours together. Schemes 22, 23 and 24 use named colours with
        ' plain gray for every state colour; the others use explicit RGB values.
        Select Case farbschema
            Case 23
                tileColor = Color.DarkRed
                checkColor = Color.Gray
                hotColor = Color.Gray
                hotCheckColor = Color.Gray
                colorGray = Color.White
                tileForeColor = Color.White
            Case 7
                tileColor = Color.FromArgb(37, 0, 64)
                checkColor = Color.FromArgb(114, 0, 172)
                hotColor = Color.FromArgb(65, 33, 89)
                hotCheckColor = Color.FromArgb(133, 35, 183)
                colorGray = Color.FromArgb(51, 0, 87)
                tileForeColor = Color.FromArgb(196, 80, 255)
            Case 2
                tileColor = Color.FromArgb(29, 29, 29)
                checkColor = Color.FromArgb(38, 115, 236)
                hotColor = Color.FromArgb(58, 58, 58)
                hotCheckColor = Color.FromArgb(68, 133, 239)
                colorGray = Color.FromArgb(38, 38, 38)
                tileForeColor = Color.FromArgb(54, 158, 255)
            Case 19
                tileColor = Color.FromArgb(0, 142, 142)
                checkColor = Color.FromArgb(0, 216, 204)
                hotColor = Color.FromArgb(33, 157, 157)
                hotCheckColor = Color.FromArgb(35, 221, 210)
                colorGray = Color.FromArgb(0, 153, 153)
                tileForeColor = Color.FromArgb(0, 255, 241)
            Case 24
                tileColor = Color.DarkBlue
                checkColor = Color.Gray
                hotColor = Color.Gray
                hotCheckColor = Color.Gray
                colorGray = Color.Yellow
                tileForeColor = Color.Yellow
            Case 5
                tileColor = Color.FromArgb(56, 0, 0)
                checkColor = Color.FromArgb(176, 30, 0)
                hotColor = Color.FromArgb(82, 33, 33)
                hotCheckColor = Color.FromArgb(187, 61, 35)
                colorGray = Color.FromArgb(74, 0, 0)
                tileForeColor = Color.FromArgb(255, 42, 0)
            Case 4
                tileColor = Color.FromArgb(38, 19, 0)
                checkColor = Color.FromArgb(99, 47, 0)
                hotColor = Color.FromArgb(66, 50, 33)
                hotCheckColor = Color.FromArgb(120, 76, 35)
                colorGray = Color.FromArgb(51, 26, 0)
                tileForeColor = Color.FromArgb(209, 105, 22)
            Case 6
                tileColor = Color.FromArgb(64, 0, 46)
                checkColor = Color.FromArgb(193, 0, 79)
                hotColor = Color.FromArgb(88, 32, 72)
                hotCheckColor = Color.FromArgb(202, 35, 103)
                colorGray = Color.FromArgb(78, 0, 56)
                tileForeColor = Color.FromArgb(244, 0, 133)
            Case 22
                tileColor = Color.DarkGreen
                checkColor = Color.Gray
                hotColor = Color.Gray
                hotCheckColor = Color.Gray
                colorGray = Color.White
                tileForeColor = Color.White
            Case 8
                tileColor = Color.FromArgb(24, 0, 82)
                checkColor = Color.FromArgb(70, 23, 180)
                hotColor = Color.FromArgb(54, 33, 104)
                hotCheckColor = Color.FromArgb(95, 55, 190)
                colorGray = Color.FromArgb(33, 0, 110)
                tileForeColor = Color.FromArgb(146, 92, 255)
            Case 13
                tileColor = Color.FromArgb(191, 90, 21)
                checkColor = Color.FromArgb(255, 152, 29)
                hotColor = Color.FromArgb(199, 111, 51)
                hotCheckColor = Color.FromArgb(255, 166, 60)
                colorGray = Color.FromArgb(201, 99, 30)
                tileForeColor = Color.FromArgb(255, 202, 96)
            Case 3
                tileColor = Color.FromArgb(29, 29, 29)
                checkColor = Color.FromArgb(174, 17, 61)
                hotColor = Color.FromArgb(58, 58, 58)
                hotCheckColor = Color.FromArgb(185, 50, 88)
                colorGray = Color.FromArgb(38, 38, 38)
                tileForeColor = Color.FromArgb(240, 0, 67)
            Case 0
                tileColor = Color.FromArgb(29, 29, 29)
                checkColor = Color.FromArgb(244, 179, 0)
                hotColor = Color.FromArgb(58, 58, 58)
                hotCheckColor = Color.FromArgb(246, 188, 35)
                colorGray = Color.FromArgb(38, 38, 38)
                tileForeColor = Color.FromArgb(255, 255, 255)
            Case 16
                tileColor = Color.FromArgb(87, 22, 154)
                checkColor = Color.FromArgb(170, 64, 255)
                hotColor = Color.FromArgb(109, 52, 167)
                hotCheckColor = Color.FromArgb(182, 90, 255)
                colorGray = Color.FromArgb(101, 26, 176)
                tileForeColor = Color.FromArgb(82, 238, 255)
            Case 14
                tileColor = Color.FromArgb(154, 22, 22)
                checkColor = Color.FromArgb(255, 46, 18)
                hotColor = Color.FromArgb(167, 52, 52)
                hotCheckColor = Color.FromArgb(255, 75, 51)
                colorGray = Color.FromArgb(171, 26, 26)
                tileForeColor = Color.FromArgb(255, 120, 67)
            Case 10
                tileColor = Color.FromArgb(0, 64, 80)
                checkColor = Color.FromArgb(0, 130, 135)
                hotColor = Color.FromArgb(33, 89, 103)
                hotCheckColor = Color.FromArgb(35, 146, 151)
                colorGray = Color.FromArgb(0, 73, 92)
                tileForeColor = Color.FromArgb(82, 238, 255)
            Case 11
                tileColor = Color.FromArgb(0, 62, 0)
                checkColor = Color.FromArgb(25, 153, 0)
                hotColor = Color.FromArgb(33, 87, 33)
                hotCheckColor = Color.FromArgb(57, 167, 35)
                colorGray = Color.FromArgb(0, 71, 0)
                tileForeColor = Color.FromArgb(38, 236, 0)
            Case 18
                tileColor = Color.FromArgb(67, 144, 223)
                checkColor = Color.FromArgb(86, 197, 255)
                hotColor = Color.FromArgb(91, 158, 227)
                hotCheckColor = Color.FromArgb(109, 205, 255)
                colorGray = Color.FromArgb(88, 154, 219)
                tileForeColor = Color.FromArgb(65, 255, 255)
            Case 9
                tileColor = Color.FromArgb(0, 25, 64)
                checkColor = Color.FromArgb(0, 106, 193)
                hotColor = Color.FromArgb(33, 55, 89)
                hotCheckColor = Color.FromArgb(35, 126, 202)
                colorGray = Color.FromArgb(0, 31, 82)
                tileForeColor = Color.FromArgb(50, 163, 255)
            Case 21
                tileColor = Color.FromArgb(194, 144, 8)
                checkColor = Color.FromArgb(225, 183, 0)
                hotColor = Color.FromArgb(202, 158, 40)
                hotCheckColor = Color.FromArgb(229, 193, 35)
                colorGray = Color.FromArgb(199, 154, 30)
                tileForeColor = Color.FromArgb(255, 243, 47)
            Case 1
                tileColor = Color.FromArgb(29, 29, 29)
                checkColor = Color.FromArgb(118, 182, 0)
                hotColor = Color.FromArgb(58, 58, 58)
                hotCheckColor = Color.FromArgb(137, 192, 35)
                colorGray = Color.FromArgb(38, 38, 38)
                tileForeColor = Color.FromArgb(255, 255, 0)
            Case 20
                tileColor = Color.FromArgb(120, 170, 28)
                checkColor = Color.FromArgb(145, 209, 0)
                hotColor = Color.FromArgb(137, 181, 57)
                hotCheckColor = Color.FromArgb(159, 215, 35)
                colorGray = Color.FromArgb(128, 181, 29)
                tileForeColor = Color.FromArgb(185, 255, 20)
            Case 12
                tileColor = Color.FromArgb(18, 128, 35)
                checkColor = Color.FromArgb(0, 193, 63)
                hotColor = Color.FromArgb(49, 144, 63)
                hotCheckColor = Color.FromArgb(35, 202, 88)
                colorGray = Color.FromArgb(20, 140, 40)
                tileForeColor = Color.FromArgb(0, 255, 83)
            Case 17
                tileColor = Color.FromArgb(22, 73, 154)
                checkColor = Color.FromArgb(31, 174, 255)
                hotColor = Color.FromArgb(52, 97, 167)
                hotCheckColor = Color.FromArgb(62, 185, 255)
                colorGray = Color.FromArgb(25, 80, 168)
                tileForeColor = Color.FromArgb(0, 198, 255)
            Case 15
                tileColor = Color.FromArgb(154, 22, 90)
                checkColor = Color.FromArgb(255, 29, 119)
                hotColor = Color.FromArgb(167, 52, 111)
                hotCheckColor = Color.FromArgb(255, 60, 138)
                colorGray = Color.FromArgb(168, 25, 99)
                tileForeColor = Color.FromArgb(255, 93, 192)
        End Select

        ' The check and hot colours are set only at control level, because those states are
        ' painted by the control. Tile back and fore colours are also set on each tile below, and
        ' the per-tile values override the control's.
        Me.C1TileControl1.BackColor = Geometry.UiDefaults.MintCreamColor
        Me.C1TileControl1.TileBackColor = tileColor
        Me.C1TileControl1.CheckBackColor = checkColor
        Me.C1TileControl1.HotBackColor = hotColor
        Me.C1TileControl1.HotCheckBackColor = hotCheckColor

        ' As in SetTileColors, only tiles already in the control are recoloured, so this must run
        ' after the groups have been built.
        For Each grp As C1.Win.C1Tile.Group In Me.C1TileControl1.Groups
            For Each tl As C1.Win.C1Tile.Tile In grp.Tiles
                tl.BackColor = tileColor
                tl.ForeColor = tileForeColor
            Next
        Next

    End Sub

#End Region

    ''' <summary>
    ''' Öffnet die Supportseite im Browser, abhängig von der Sprache
    ''' </summary>
    Private Sub TileSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim url As String
            ' The German page is opened only when the parent's Name is exactly "de"; any other
            ' name opens the English page.
            If Localization.SharedState.SharedSlot001.Parent.Name = "de" Then
                url = "https://support.vendor.example/de/"
            Else
                url = "https://support.vendor.example/en/"
            End If
            ' Process.Start with a web address hands it to the shell, which opens the default
            ' browser. Any exception is caught below, and the click then shows nothing.
            Process.Start(url)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Startet die Standarthilfe im Browser
    ''' </summary>
    Private Sub OnHelpClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' When the helper reports that it is ready, the help file path is built from HelpFilePath
        ' plus one entry of ColorNames and opened without a navigator. Otherwise the shared
        ' content file is opened at the fixed topic page.
        If Helpers.FlexGridHelpers.IsReady Then
            Dim Hilfe As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(10000)
            Help.ShowHelp(Me, Hilfe)
        Else
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.Topic, "PMT/PMTHilfe.htm")
        End If
    End Sub

    ''' <summary>
    ''' Prüft die Version der Tutorials im Internet
    ''' </summary>
    Private Sub btnWorkflowHilfe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Declared outside the Try so that it is still in scope after the download, though only
        ' the code inside the Try uses it.
        Dim x2 As String = String.Empty
        Dim s2 As String = "https://www.vendor.example/pmt/help/tutorials/tutorials.html"
        Try
            ' The whole page is downloaded while the click runs. A failed download throws into the
            ' Catch below, which shows the connection message.
            Dim s1 As String = PMTMain.GetWebPage(s2)
            ' InStr is 1-based and returns 0 when a marker is missing. If the first marker is
            ' missing, the substring starts at position 17, the length of that marker, and the
            ' result usually fails to parse as a Version, which also lands in the Catch.
            Dim i1 As Integer = InStr(s1, "<tr><td>V1.0</td>")
            Dim i2 As Integer = InStr(s1, "<tr><td>V1.6")
            ' This takes the text from just after the end of the first marker up to just before
            ' the second, without its markup. Example: i1 = 10 and i2 = 50 give Mid(s1, 27, 23),
            ' which is characters 27 to 49. If only the second marker is missing, the length
            ' turns negative, so Mid throws and the Catch handles it.
            Dim x1 As String = System.Text.RegularExpressions.Regex.Replace(Mid(s1, i1 + Len("<tr><td>V1.0</td>"), i2 - i1 - Len("<tr><td>V1.0</td>")), "<[^>]*>", "").Trim
            ' x2 holds the running application's version as text; it is only shown when the web
            ' version is not newer.
            x2 = My.Application.Info.Version.ToString
            ' x1 is read as a Version, so the comparison is done number by number, not as text.
            If New Version(x1) > My.Application.Info.Version Then
                MsgBox(Localization.SharedState.NewVersionText & ": " & x1 & ".", MsgBoxStyle.Information, Me.Text)
            Else
                MsgBox(Localization.SharedState.CurrentVersionText & ": " & x2 & ".", MsgBoxStyle.Information, Me.Text)
            End If
        Catch ex As Exception
            ' Every exception in the Try ends here, including a version string that fails to
            ' parse, so this one fixed message covers both network and parsing failures.
            MsgBox("Compruebe la conexión a internet", MsgBoxStyle.Information, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Öffnet das Infofenster
    ''' </summary>
    Private Sub AboutroundenTileButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Passing Me as owner keeps the about box modal and above this form until it is closed.
        My.Forms.AboutBox1.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Öffnet die Optionen auf der Sprachseite
    ''' </summary>
    Private Sub SetupSpracheTileButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The tab is selected on the default form instance before ShowDialog, so the options
        ' dialog opens on the third tab (index 2). The index depends on the tab order in that
        ' form.
        My.Forms.Optionen.TabControl1.SelectedIndex = 2
        My.Forms.Optionen.ShowDialog()
    End Sub

    ''' <summary>
    ''' Hilfebutton zurück wird das aktive form aus dem Speicher entfernt
    ''' </summary>
    Private Sub ButtonBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBack.Click
        ' This handler serves both the hidden ButtonBack, through its Handles clause, and the back
        ' tile, through AddHandler in Load.
        Me.Close()
    End Sub
End Class
End Namespace
