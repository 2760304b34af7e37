' A form that adds an enlarged help entry to its menu strip, shows text from SharedState, and
' opens a help topic built from FlexGridHelpers, using a default topic when those helpers are not
' ready.
Imports Geometry
Imports Helpers
Imports Localization

Namespace PMT
Partial Public Class COLMINPR
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The upper bound of 50 gives 51 slots, indices 0 through 50.
    ''' </summary>
    Private _columnWidths(50) As Single
    Private _columnSpacings(50) As Single

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Try
            Dim helpMenuItem As New ToolStripMenuItem()
            With helpMenuItem
                .Text = ""
                ' The font keeps its name, style and unit and is two units larger.
                .Font = New Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                AddHandler helpMenuItem.Click, AddressOf ShowHelpDialog
            End With
            Dim itemCount As Integer = MenuStrip1.Items.Count
            ' Inserting at Count - 1 places the entry before the last item; with three items it
            ' lands at index 2. On an empty strip the index is -1, and the empty Catch lets
            ' construction go on.
            MenuStrip1.Items.Insert(itemCount - 1, helpMenuItem)
        Catch ex As Exception
        End Try

        ' Appending "" makes a Nothing value show as empty text.
        lblAnzahlPerioden.Text = SharedState.PeriodCountText & ""
        EndeToolStripMenuItem.Text = SharedState.EndeText

    End Sub

    Private Sub ExitMenuItem_Click(ByVal a As Object, ByVal b As EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

    Public Sub HilfeAufrufen()
        ' This is the same path the ready branch of OnHelpRequested builds.
        Dim helpPath As String = FlexGridHelpers.HelpFilePath & FlexGridHelpers.ColorNames(21200)
        Help.ShowHelp(Me, helpPath)
    End Sub

    Private Overloads Sub OnHelpRequested(ByVal a As Object, ByVal b As HelpEventArgs) Handles Me.HelpRequested
        ' When the helpers are not ready, help falls back to the default content topic.
        If FlexGridHelpers.IsReady Then
            Dim helpPath As String = FlexGridHelpers.HelpFilePath & FlexGridHelpers.ColorNames(21200)
            Help.ShowHelp(Me, helpPath)
        Else
            Help.ShowHelp(Me, UiDefaults.ContentTopic)
        End If
    End Sub
End Class
End Namespace
