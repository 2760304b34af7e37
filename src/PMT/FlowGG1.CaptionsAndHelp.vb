Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class FlowGG1
    Inherits System.Windows.Forms.Form

    Dim IsActive As Boolean = False
    Dim CurrentIndex2 As Integer = 0

#Region "Procedure Declarations"

    ''' <summary>
    ''' InitializeComponent must run first, because the steps below use MenuStrip1 and the other
    ''' menu items it creates.
    ''' </summary>
    Public Sub New()

        InitializeComponent()

        ' A failure while building or inserting the help item is ignored, so the form still opens
        ' and only that item is missing.
        Try
            Dim itm As New ToolStripMenuItem

            With itm
                .Text = GetResourceObject(2650)
                .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler itm.Click, AddressOf Me.OnHelpClick
            End With

            ' The item goes in before the last menu item. On an empty menu the index is -1, which
            ' throws and is caught above.
            MenuStrip1.Items.Insert(MenuStrip1.Items.Count - 1, itm)

        Catch ex As Exception
        End Try

        GetResourceObject(71578)

        Me.Text = Localization.SharedState.WindowTitle
        BeendenToolStripMenuItem.Text = Localization.SharedState.ExitMenuText

        ' This is outside the Try, so if the resource is not a String, DirectCast throws and
        ' construction fails.
        Dim sensText As String = DirectCast(GetResourceObject(71642), String)

        OptionenToolStripMenuItem.Text = Localization.SharedState.OptionsMenuText
        SensitivitätsanalyseToolStripMenuItem.Text = sensText

    End Sub

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub


    Public Sub HilfeAufrufen()

        Dim helpTxt As String
        helpTxt = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(12220)

        Help.ShowHelp(Me, helpTxt)

    End Sub

    Private Sub FlowGG1_HelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles Me.HelpRequested

        ' When IsReady is True, help opens the same file as HilfeAufrufen. Otherwise it opens a
        ' topic by id, using UiDefaults.ContentTopic as the help source.
        If Helpers.FlexGridHelpers.IsReady = True Then
            Dim helptext As String
            helptext = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(12220)
            Help.ShowHelp(Me, helptext)
            Exit Sub
        Else
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, GetResourceObject(71670))
        End If

    End Sub


#End Region

End Class
End Namespace
