Namespace PMT
Partial Class Inst1
    Inherits System.Windows.Forms.Form

    Private _samples(30) As Single
    Private _lifetimeValues(30) As Single
    Private _dampingValues(30) As Single
    Private _columnSums(31) As Single
    Private _bufferValues(31) As Single
    Private _resultValues(30) As Single
    Private _computedValues(30) As Single

    Public Sub New()
        InitializeComponent()
        Try
            Dim helpItem As New ToolStripMenuItem()
            With helpItem
                .Text = ""
                .Font = New Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                AddHandler helpItem.Click, AddressOf ShowHelp
            End With
            Dim itemCount As Integer = MenuStrip1.Items.Count
            MenuStrip1.Items.Insert(itemCount - 1, helpItem)
        Catch ex As Exception
        End Try
        Me.Text = Localization.SharedState.FormTitleText
        EndeToolStripMenuItem.Text = Localization.SharedState.ExitMenuText
        BeispieleToolStripMenuItem.Text = Localization.SharedState.ExamplesMenuText
        Beispiel1ToolStripMenuItem.Text = Localization.SharedState.Example1MenuText
        Beispiel2ToolStripMenuItem.Text = Localization.SharedState.Example2MenuText
        Beispiel3ToolStripMenuItem.Text = Localization.SharedState.Example3MenuText
        Beispiel4ToolStripMenuItem.Text = Localization.SharedState.Example4MenuText
        Button1.Text = "" & Localization.SharedState.CalculateButtonText
        lblAnzahlLebensdauern.Text = Localization.SharedState.LifetimeCountLabelText
        Label2.Text = Localization.SharedState.Label2Text
        Label3.Text = Localization.SharedState.Label3Text
        Label4.Text = Localization.SharedState.Label4Text
        GroupBox1.Text = Localization.SharedState.GroupBox1Text
        With GroupBox1
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With
        Label1.Text = Localization.SharedState.Label1Text
        TabControl1.TabPages(0).Text = Localization.SharedState.TabPage1Text
        TabControl1.TabPages(1).Text = Localization.SharedState.TabPage2Text
    End Sub

    Private Sub RefreshLifetimeCountLabel(sender As Object, e As EventArgs)
        Try
            lblAnzahlLebensdauern.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ShowHelp(sender As Object, e As EventArgs)
        HilfeAufrufen()
    End Sub
End Class
End Namespace
