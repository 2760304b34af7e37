' Applies one of 25 numbered colour themes (0 to 24) to the tile control and its tiles, and
' publishes the chosen colours to the shared Geometry.UiDefaults fields. ApplyTileStyles first
' picks back, check, hot, hot-check, text and border colours for the index. It then writes them to
' the control and to every tile, and sets the UiDefaults colours that other code reads. Only after
' that does it call RunInitializer and Favoritenaktualisieren, so both run when UiDefaults already
' holds the new theme. Finally it records the index in RetryCount.
Imports C1.Win.C1Tile

Namespace PMT
Partial Public Class PMTMain
    ''' <summary>
    ''' The parameter a is the theme index. There is no Case Else, so for any value outside 0 to 24
    ''' the five colours stay Color.Empty and the border stays White. Those empty values are still
    ''' applied to the control, the tiles and UiDefaults.
    ''' </summary>
    Private Sub ApplyTileStyles(ByVal a As Integer) ' Theme einstellen

        Dim Back_Color As System.Drawing.Color = System.Drawing.Color.Empty
        Dim Check_Color As System.Drawing.Color = System.Drawing.Color.Empty
        Dim Hot_Color As System.Drawing.Color = System.Drawing.Color.Empty
        Dim HotCheck_Color As System.Drawing.Color = System.Drawing.Color.Empty
        Dim Schrift_Color As System.Drawing.Color = System.Drawing.Color.Empty
        ' The border starts as White rather than Empty. Every case overwrites it, so White
        ' survives only for an index that no case handles.
        Dim Rand_Color As System.Drawing.Color = System.Drawing.Color.White

        Select Case a
            ' Theme 0 is the only one with its own check, hot and hot-check colours. Every other
            ' theme uses Gray for all three states.
            Case 0
                Back_Color = Color.FromArgb(29, 29, 29)
                Check_Color = Color.FromArgb(244, 179, 0)
                Hot_Color = Color.FromArgb(58, 58, 58)
                HotCheck_Color = Color.FromArgb(246, 188, 35)
                Schrift_Color = Color.FromArgb(255, 255, 255)
                Rand_Color = Back_Color

            Case 1
                Back_Color = Color.RoyalBlue
                Check_Color = Color.Gray
                Hot_Color = Color.Gray
                HotCheck_Color = Color.Gray
                Schrift_Color = Color.White
                Rand_Color = Back_Color

            Case 2
                Back_Color = Color.LightSlateGray
                Check_Color = Color.Gray
                Hot_Color = Color.Gray
                HotCheck_Color = Color.Gray
                Schrift_Color = Color.White
                Rand_Color = Back_Color

            Case 3
                Back_Color = Color.Crimson
                Check_Color = Color.Gray
                Hot_Color = Color.Gray
                HotCheck_Color = Color.Gray
                Schrift_Color = Color.White
                Rand_Color = Back_Color

            Case 4
                Back_Color = Color.DarkMagenta
                Check_Color = Color.Gray
                Hot_Color = Color.Gray
                HotCheck_Color = Color.Gray
                Schrift_Color = Color.White
                Rand_Color = Back_Color

            Case 5
                ' Themes 5 and 11 take their back colour from a method call instead of a constant.
                ' Their other colours follow the same pattern as their neighbours.
                Back_Color = GetTheme5Color()
                Check_Color = Color.Gray
                Hot_Color = Color.Gray
                HotCheck_Color = Color.Gray
                Schrift_Color = Color.White
                Rand_Color = Back_Color

            Case 6
                Back_Color = Color.FromArgb(0, 162, 237)
                Check_Color = Color.Gray
                Hot_Color = Color.Gray
                HotCheck_Color = Color.Gray
                Schrift_Color = Color.White
                Rand_Color = Back_Color

            Case 7
                Back_Color = Color.LimeGreen
                Check_Color = Color.Gray
                Hot_Color = Color.Gray
                HotCheck_Color = Color.Gray
                Schrift_Color = Color.White
                Rand_Color = Back_Color

            Case 8
                Back_Color = Color.SpringGreen
                Check_Color = Color.Gray
                Hot_Color = Color.Gray
                HotCheck_Color = Color.Gray
                ' Themes 8 to 11 and 19 use black text on their lighter backgrounds. All other
                ' themes use white text.
                Schrift_Color = Color.Black
                Rand_Color = Back_Color

            Case 9
                Back_Color = Color.GreenYellow
                Check_Color = Color.Gray
                Hot_Color = Color.Gray
                HotCheck_Color = Color.Gray
                Schrift_Color = Color.Black
                Rand_Color = Back_Color

            Case 10
                Back_Color = Color.LightPink
                Check_Color = Color.Gray
                Hot_Color = Color.Gray
                HotCheck_Color = Color.Gray
                Schrift_Color = Color.Black
                Rand_Color = Back_Color

            Case 11
                Back_Color = GetTheme11Color()
                Check_Color = Color.Gray
                Hot_Color = Color.Gray
                HotCheck_Color = Color.Gray
                Schrift_Color = Color.Black
                Rand_Color = Back_Color

            Case 12
                Back_Color = Color.Magenta
                Check_Color = Color.Gray
                Hot_Color = Color.Gray
                HotCheck_Color = Color.Gray
                Schrift_Color = Color.White
                Rand_Color = Back_Color

            Case 13
                Back_Color = Color.MediumAquamarine
                Check_Color = Color.Gray
                Hot_Color = Color.Gray
                HotCheck_Color = Color.Gray
                Schrift_Color = Color.White
                Rand_Color = Back_Color

            Case 14
                Back_Color = Color.Tan
                Check_Color = Color.Gray
                Hot_Color = Color.Gray
                HotCheck_Color = Color.Gray
                Schrift_Color = Color.White
                Rand_Color = Back_Color

            Case 15
                Back_Color = Color.ForestGreen
                Check_Color = Color.Gray
                Hot_Color = Color.Gray
                HotCheck_Color = Color.Gray
                Schrift_Color = Color.White
                Rand_Color = Back_Color

            Case 16
                Back_Color = Color.YellowGreen
                Check_Color = Color.Gray
                Hot_Color = Color.Gray
                HotCheck_Color = Color.Gray
                Schrift_Color = Color.White
                Rand_Color = Back_Color

            Case 17
                Back_Color = Color.Firebrick
                Check_Color = Color.Gray
                Hot_Color = Color.Gray
                HotCheck_Color = Color.Gray
                Schrift_Color = Color.White
                Rand_Color = Back_Color

            Case 18
                Back_Color = Color.Olive
                Check_Color = Color.Gray
                Hot_Color = Color.Gray
                HotCheck_Color = Color.Gray
                Schrift_Color = Color.White
                Rand_Color = Back_Color

            Case 19
                ' Theme 19 is the only case whose border does not equal the back colour. It gets a
                ' black border on a white back.
                Back_Color = Color.White
                Check_Color = Color.Gray
                Hot_Color = Color.Gray
                HotCheck_Color = Color.Gray
                Schrift_Color = Color.Black
                Rand_Color = Color.Black

            Case 20
                Back_Color = Color.OrangeRed
                Check_Color = Color.Gray
                Hot_Color = Color.Gray
                HotCheck_Color = Color.Gray
                Schrift_Color = Color.White
                Rand_Color = Back_Color

            Case 21
                Back_Color = Color.Salmon
                Check_Color = Color.Gray
                Hot_Color = Color.Gray
                HotCheck_Color = Color.Gray
                Schrift_Color = Color.White
                Rand_Color = Back_Color

            Case 22
                Back_Color = Color.Tomato
                Check_Color = Color.Gray
                Hot_Color = Color.Gray
                HotCheck_Color = Color.Gray
                Schrift_Color = Color.White
                Rand_Color = Back_Color

            Case 23
                Back_Color = Color.FromArgb(237, 41, 57)
                Check_Color = Color.Gray
                Hot_Color = Color.Gray
                HotCheck_Color = Color.Gray
                Schrift_Color = Color.White
                Rand_Color = Back_Color

            Case 24
                Back_Color = Color.CornflowerBlue
                Check_Color = Color.Gray
                Hot_Color = Color.Gray
                HotCheck_Color = Color.Gray
                Schrift_Color = Color.White
                Rand_Color = Back_Color

        End Select

        ' The area behind the tiles always takes MintCreamColor from UiDefaults, whatever theme is
        ' chosen.
        Me.C1TileControl1.BackColor = Geometry.UiDefaults.MintCreamColor
        Me.C1TileControl1.TileBackColor = Back_Color
        Me.C1TileControl1.CheckBackColor = Check_Color
        Me.C1TileControl1.HotBackColor = Hot_Color
        Me.C1TileControl1.HotCheckBackColor = HotCheck_Color

        ' Color equality also compares the known-colour identity, so only the named Color.White
        ' from theme 19 matches here. A white built with FromArgb would not match. White tiles get
        ' black group captions, and every other theme shows group captions in the tile back
        ' colour.
        If Back_Color = Color.White Then
            Me.C1TileControl1.GroupForeColor = Color.Black
        Else
            Me.C1TileControl1.GroupForeColor = Back_Color
        End If

        Me.C1TileControl1.TileBorderColor = Rand_Color

        ' Despite their names, RedColor receives the theme's back colour and WhiteColor its text
        ' colour. For example, theme 8 stores SpringGreen and Black.
        Geometry.UiDefaults.RedColor = Back_Color
        Geometry.UiDefaults.WhiteColor = Schrift_Color

        Dim aTile As Tile
        ' Each tile's own colours are set explicitly from the UiDefaults values just stored. As a
        ' result, tiles in every group end up matching TileBackColor and the text colour.
        For Each aGroup As C1.Win.C1Tile.Group In C1TileControl1.Groups
            For Each aTile In aGroup.Tiles
                aTile.BackColor = Geometry.UiDefaults.RedColor
                aTile.ForeColor = Geometry.UiDefaults.WhiteColor

            Next
        Next

        ' Theme 19 cannot reuse its white back colour as the light-blue and contrast colours, so
        ' it sets CornflowerBlue and White instead. Every other theme copies them from the back
        ' and text colours. For example, theme 3 yields LightBlueColor Crimson and ContrastColor
        ' White.
        If a = 19 Then
            Geometry.UiDefaults.LightBlueColor = Color.CornflowerBlue
            Geometry.UiDefaults.ContrastColor = Color.White
        Else
            Geometry.UiDefaults.LightBlueColor = Geometry.UiDefaults.RedColor
            Geometry.UiDefaults.ContrastColor = Geometry.UiDefaults.WhiteColor
        End If

        ' AccentColor always mirrors LightBlueColor. It is therefore CornflowerBlue for theme 19
        ' and the tile back colour for all other themes.
        Geometry.UiDefaults.AccentColor = Geometry.UiDefaults.LightBlueColor

        ' Both calls come after every UiDefaults colour has been assigned. Moving them earlier
        ' would let them read the previous theme's colours.
        RunInitializer()
        Favoritenaktualisieren()

        ' The applied theme index is kept in RetryCount, including an index that matched no case.
        RetryCount = a

        ' Panel1 is repainted last, after all colour values have been updated.
        Me.Panel1.Refresh()
    End Sub


End Class
End Namespace
