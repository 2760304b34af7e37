Namespace PMT
Partial Class Winters
    Inherits System.Windows.Forms.Form

    Private _observations(2000) As Single
    Private _seasonalFactors(2000) As Single
    Private _levels(2000) As Single
    Private _trends(2000) As Single
    Private _forecasts(2000) As Single
    Private _residuals(2000) As Single
    Private _fittedValues(2000) As Single
    Private _coefficients(12) As Single
    Private _errorSum As Double = 5

    Public Sub New()
        InitializeComponent()
        Try
            Dim item As New ToolStripMenuItem
            With item
                .Text = ""
                .Font = New Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                AddHandler .Click, AddressOf OnHelpClicked
            End With
            Dim count As Integer = MenuStrip1.Items.Count
            MenuStrip1.Items.Insert(count - 1, item)
        Catch ex As Exception
        End Try
        Me.Text = Localization.SharedState.WintersTitle
        DateiToolStripMenuItem.Text = Localization.SharedState.FileMenuText
        OeffnenToolStripMenuItem.Text = Localization.SharedState.OpenMenuText
        SpeichernToolStripMenuItem.Text = Localization.SharedState.FileFilter
        EndeToolStripMenuItem.Text = Localization.SharedState.ExitMenuText
        PlusToolStripMenuItem.Text = Localization.SharedState.PlusText
        MinusToolStripMenuItem.Text = Localization.SharedState.MinusText
        lblAnzahlSaisonPerioden.Text = Localization.SharedState.SeasonPeriodCountText & ""
        lblAlpha.Text = ""
        lblBeta.Text = ""
        lblGamma.Text = ""
        lblAchsenabschnitt.Text = Localization.SharedState.InterceptText & ""
        lblSteigung.Text = Localization.SharedState.SlopeText & ""
        lblBeobachtungswert.Text = Localization.SharedState.ObservedValueText & ""
        TabPage1.Text = Localization.SharedState.InputTabText
        TabPage2.Text = Localization.SharedState.ResultTabText
        Button1.Text = "" & Localization.SharedState.CalculateText
        CopyToolStripMenuItem.Text = Localization.SharedState.CopyText
        TeXClipboardToolStripMenuItem.Text = Localization.SharedState.TeXClipboardText
        ExcelSaveToolStripMenuItem.Text = Localization.SharedState.ExcelSaveText
        PrintToolStripMenuItem.Text = Localization.SharedState.PrintText
        PrintImageToolStripMenuItem.Text = Localization.SharedState.PrintImageText
        SaveImageToolStripMenuItem.Text = Localization.SharedState.SaveImageText
        CopyImageToolStripMenuItem.Text = Localization.SharedState.CopyImageText
    End Sub

    Private Sub SelectSeasonCountLabel(sender As Object, e As EventArgs)
        Try
            lblAnzahlSaisonPerioden.Select()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnHelpClicked(sender As Object, e As EventArgs)
        HilfeAufrufen()
    End Sub

End Class
End Namespace
