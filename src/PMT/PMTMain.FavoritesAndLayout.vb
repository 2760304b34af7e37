' Rebuilds the favorites tile group, adapts the main window's size and tile orientation, downloads
' a web page as text, opens other views from click handlers, and checks for a Python interpreter
' before installing packages with it. Window geometry and sidebar state are kept in the shared
' Geometry.UiDefaults: ApplyResponsiveLayout and UpdateTileLayout write LargeSize, and the sidebar
' toggle and activation handler both set the height of the sizer's first row. CheckPython works in
' two phases that share Global.Helpers.FlexGridHelpers.Label: the first stores the interpreter
' path found by "where python", and the second runs that path.
Imports System.Net
Imports C1.Win.C1Tile
Imports System.IO
Namespace PMT
Partial Public Class PMTMain
    Inherits Form

    ''' <summary>
    ''' Refresh the Favoritengroup if something changed
    ''' </summary>
    Public Sub Favoritenaktualisieren()
        ' RemoveAt(0) is inside the outer Try, so if the control has no group the exception skips
        ' building and inserting entirely; the first group is only ever replaced, never added
        ' alongside.
        Try
            Me.C1TileControl1.Groups.RemoveAt(0)
            Dim FavGroup As New C1.Win.C1Tile.Group
            With FavGroup
                .Name = "Favoriten"
                .Text = "Favoriten"
                .Tiles.Clear()
                Try

                    If Geometry.UiDefaults.Favorites.Count > 0 Then
                        For i As Integer = 1 To Geometry.UiDefaults.Favorites.Count
                            Dim Spalte As String = Geometry.UiDefaults.Favorites(i).ToString
                            ' The test is a case-sensitive substring match, so any entry
                            ' containing "W", "ES" or "ADRTO" anywhere gets no tile.
                            If Not (Spalte.Contains("ES") Or Spalte.Contains("W") Or Spalte.Contains("ADRTO")) Then
                                Dim scode As String = Spalte
                                Dim tname As String = ""
                                Spalte.ToUpper()
                                Try
                                    ' If the lookup in Handlers throws, the empty Catch leaves the
                                    ' tile showing the raw entry text with an empty second text.
                                    Dim feldwert As Global.Helpers.FlexGridHelpers.StartupState = Global.Helpers.FlexGridHelpers.Handlers(Spalte.ToUpper())
                                    scode = feldwert.ThirdValue
                                    tname = feldwert.FourthValue
                                Catch ex As Exception
                                End Try

                                Dim NewFavTile As New Tile
                                With NewFavTile
                                    .HorizontalSize = 2
                                    .Text = scode
                                    .Text1 = tname
                                    ' GetBrightness returns 0 to 1; above the ScaleFactor
                                    ' threshold the accent colour is drawn on black, otherwise on
                                    ' white, where HotPink and DeepSkyBlue text is switched to
                                    ' black.
                                    If Geometry.UiDefaults.RedColor.GetBrightness > Global.Helpers.FlexGridHelpers.ScaleFactor Then
                                        .BackColor = Color.Black
                                        .ForeColor = Geometry.UiDefaults.RedColor
                                    Else
                                        .BackColor = Color.White
                                        .ForeColor = Geometry.UiDefaults.RedColor
                                        Select Case Geometry.UiDefaults.RedColor.Name
                                            Case "HotPink", "DeepSkyBlue"
                                                .ForeColor = Color.Black
                                        End Select
                                    End If
                                End With
                                ' Every favorite tile shares one click handler, which must tell
                                ' tiles apart from the sender.
                                AddHandler NewFavTile.Click, AddressOf FavoritenItem_Click
                                .Tiles.Add(NewFavTile)
                            End If
                        Next
                    End If
                Catch ex As Exception
                End Try
            End With
            ' Inserting at index 0 keeps favorites as the first group, matching the RemoveAt(0)
            ' above.
            Me.C1TileControl1.Groups.Insert(0, FavGroup)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ApplyResponsiveLayout(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myarea As Rectangle
        Dim newSize As Size
        Dim x As Integer
        Dim y As Integer

        If Me.WindowState = FormWindowState.Maximized Then
            Geometry.UiDefaults.IsMaximized = True
        Else
            Geometry.UiDefaults.IsMaximized = False
        End If
        ' Font size is the product of two shared scale values, so it is recomputed on every layout
        ' pass.
        Me.C1TileControl1.Font = New Font("Microsoft Sans Serif", Geometry.UiDefaults.Scale13 * Geometry.UiDefaults.Scale1Point1)

        myarea = SystemInformation.WorkingArea
        newSize = New Size(1680, 1024)
        ' On a working area wider than 1920 pixels the window is moved to the top-left corner and
        ' fixed at 1680x1024; otherwise the current size is kept, so LargeSize always holds the
        ' size actually in use.
        If myarea.Width > 1920 Then
            x = 0
            y = 0
            Me.Location = New Point(x, y)
            Me.Size = newSize
            Geometry.UiDefaults.LargeSize = newSize
        Else
            Geometry.UiDefaults.LargeSize = Me.Size
        End If
    End Sub

    '''<summary>Gets a page and returns the value as string</summary> 
    Public Shared Function GetWebPage(ByVal strURL As String) As String
        Try
            Dim oHttpWF As System.Net.HttpWebRequest
            Dim oHttpWFR As System.Net.HttpWebResponse
            Dim oStreamR As System.IO.StreamReader
            Dim oStreamS As System.IO.Stream
            Dim strResponse As String

            '-- Create the Request object
            oHttpWF = System.Net.HttpWebRequest.Create(strURL)
            ' GetResponse throws on connection or HTTP errors; the Catch then shows a message and
            ' returns an empty string, so callers should treat "" as unavailable.
            oHttpWFR = oHttpWF.GetResponse
            oStreamS = oHttpWFR.GetResponseStream
            ' The body is decoded with Encoding.Default, the platform default encoding, not with
            ' any charset the server reports.
            oStreamR = New System.IO.StreamReader(oStreamS, System.Text.Encoding.Default)
            strResponse = oStreamR.ReadToEnd()
            ' Closing the reader also closes the response stream it wraps, before the response
            ' itself is closed.
            oStreamR.Close()
            oHttpWFR.Close()
            Return strResponse
        Catch ex As Exception
            MsgBox("Es kann keine Verbindung zu meinem Server hergestellt werden. Einige Funktionen sind daher nicht verfügbar. " &
              "If this problem persists, please contact me at support@mail.example.", MsgBoxStyle.OkOnly)
            GetWebPage = ""
        End Try
    End Function

    Private Sub ShowGanttView(ByVal sender As Object, ByVal e As EventArgs)
        ' Each view is obtained for the default screen and shown as a dialog owned by this form.
        ShowFormDialog(GetGanttView(GetDefaultScreen()), Me)
    End Sub

    Private Sub ShowFlowView(ByVal sender As Object, ByVal e As EventArgs)
        ShowFormDialog(GetFlowView(GetDefaultScreen()), Me)
    End Sub

    Public Sub SetFormIcon()
        Me.Icon = My.Resources.Apps

    End Sub

    Private Sub ShowOptionsThirdPage(ByVal sender As Object, ByVal e As EventArgs)
        ' Selects the third tab (index 2) before the options form is shown.
        GetOptionen(GetDefaultScreen()).OptionTabs.SelectedIndex = 2
        ShowDialogForm(GetOptionen(GetDefaultScreen()))

    End Sub

    Private Sub ShowMmsView(ByVal sender As Object, ByVal e As EventArgs)
        ShowControl(GetMmsView(GetDefaultScreen()))
    End Sub

    Private Sub ShowNewsVendorReturn(ByVal sender As Object, ByVal e As EventArgs)
        ShowDialogForm(GetNewsVendorReturn(GetDefaultScreen()))

    End Sub

    Private Sub OnPlaceholderClick(ByVal sender As Object, ByVal e As EventArgs)


    End Sub

    Private Sub OnFormActivated(ByVal sender As Object, ByVal e As EventArgs)
        ' Runs on each activation and restores the first sizer row to 64, undoing the collapse
        ' done by the sidebar toggle.
        Me.C1Sizer1.Grid.Rows(0).Size = 64
        Me.Panel1.Visible = True
    End Sub

    Private Sub CloseMainWindow()
        Me.Close()
    End Sub

    Private Sub OnUpdateLayoutClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Any layout exception is swallowed, so a failed update leaves the previous orientation
        ' and stored geometry.
        Try
            UpdateTileLayout(Nothing, Nothing)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub UpdateTileLayout(ByVal sender As Object, ByVal e As EventArgs)
        ' A square or wide sizer (for example 800 wide by 600 high) lays tiles out horizontally; a
        ' taller one lays them out vertically.
        If Me.C1Sizer1.Height <= Me.C1Sizer1.Width Then
            Me.C1TileControl1.Orientation = LayoutOrientation.Horizontal
        Else
            Me.C1TileControl1.Orientation = LayoutOrientation.Vertical
        End If
        ' Size and location are saved after each layout update so other code can restore the
        ' window.
        Geometry.UiDefaults.LargeSize = Me.Size
        Geometry.UiDefaults.OriginPoint = Me.Location
    End Sub

    Private Function GetTileBounds(ByVal row As Integer, ByVal column As Integer) As Rectangle

        ' The cell is the overlap of the row band and the column band; a row and column that do
        ' not overlap give an empty rectangle.
        Return Rectangle.Intersect(Me.C1Sizer1.Grid.Rows(row).Bounds, Me.C1Sizer1.Grid.Columns(column).Bounds)

    End Function

    Private Sub OnToggleSidebarClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Flips tile visibility together with the shared flag; the first row is collapsed to 0 in
        ' both branches, and activation restores it.
        If Geometry.UiDefaults.TilesVisible = True Then
            Me.C1TileControl1.Visible = False
            Geometry.UiDefaults.TilesVisible = False
        Else
            Me.C1TileControl1.Visible = True
            Geometry.UiDefaults.TilesVisible = True
        End If
        Me.C1Sizer1.Grid.Rows(0).Size = 0
    End Sub

    Private Sub OnNoOpClick(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    ''' <summary>
    ''' Check if Python is available on System
    ''' </summary>
    ''' <returns> if true then python is  present</returns>
    Public Function CheckPython() As Boolean
        Dim newprocStartInfo As New System.Diagnostics.ProcessStartInfo
        Dim befehl As String
        Try
            Dim stdOutput As String

            ' cmd runs hidden with redirected input and output; closing its input after the single
            ' command makes it exit, so ReadToEnd can finish.
            Dim pstartinfo As New ProcessStartInfo("cmd.exe")
            With pstartinfo
                .CreateNoWindow = True
                .UseShellExecute = False
                .RedirectStandardInput = True
                .RedirectStandardOutput = True
            End With
            Dim p As Process = Process.Start(pstartinfo)

            p.StandardInput.WriteLine("where python")
            p.StandardInput.Close()
            stdOutput = p.StandardOutput.ReadToEnd
            p.StandardOutput.Close()

            Dim sout(20) As String
            Dim gefunden As Integer = 0
            Dim Version As String = ""
            Dim Location As String = ""
            ' Lines are split on CRLF and only the first 21 are searched, for the lowercase word
            ' "python".
            sout = Split(stdOutput, vbCrLf)
            Dim Pythonvorhanden As Boolean = False

            For i As Integer = 0 To 20
                If sout(i).Contains("python") Then
                    gefunden = i
                    Pythonvorhanden = True
                    Exit For
                End If
            Next

            If Pythonvorhanden = True Then
                Version = sout(gefunden + 1)
                ' The match is the echoed command; the line after it is the first path that where
                ' prints, and it becomes the executable path used below.
                Location = Version
                ' The stored path becomes the executable for every install step in the next block.
                Global.Helpers.FlexGridHelpers.Label = Location
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

        Try
            Dim pipStartInfo As New ProcessStartInfo
            Dim tmp As String = ""
            ' try to upgrade pip, then install. Each step runs the interpreter at that path with its
            ' own argument list; no shell reads the commands.
            For Each befehl In {"-m pip install --upgrade pip", "-m pip install openpyxl", "-m pip install notebook", "-m ipykernel install --user"}
                Dim p As New Process()
                With p.StartInfo
                    .FileName = Global.Helpers.FlexGridHelpers.Label
                    .Arguments = befehl
                    .UseShellExecute = False
                    .RedirectStandardOutput = True
                    .CreateNoWindow = True
                End With

                p.Start()
                ' Read before the wait, so a child that fills the pipe is not left blocked.
                tmp &= p.StandardOutput.ReadToEnd
                p.WaitForExit()
                p.StandardOutput.Close()
            Next
            Dim Outstr(20) As String
            Outstr = Split(tmp, vbCrLf)

            ' Checks run in order: empty output, then any "Error", then the version check; only
            ' then does any "Successfully" in the combined output (for example from the pip
            ' upgrade) return True.
            If tmp Is Nothing Or tmp = "" Then
                EndMessgeBox("Python returned no output")
                Return False
            ElseIf tmp.Contains("Error") Then
                EndMessgeBox("Could not install openpyxl or notebook <" & tmp.ToString)
                Return False
            ElseIf IsPythonVersionSupported(tmp) Then
                If tmp.Contains("Successfully") Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If

        Catch ex As Exception
        End Try
        ' Reached when the install block throws, so any failure there also reports Python as
        ' unavailable.
        Return False
    End Function


End Class
End Namespace
