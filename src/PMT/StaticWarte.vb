' Builds a Windows Forms window whose constructor adds a help entry to the menu strip and then
' fills menu items, labels, a radio button, a button and three tab pages with texts from
' Localization.SharedState. Help opens from that menu entry or from F1, and both paths end in
' Help.ShowHelp with a path taken from Helpers.FlexGridHelpers. The form's state is a set of
' fixed-size Single and Integer arrays and matrices, each with 31 or 32 entries per dimension.
Namespace PMT
Partial Public Class StaticWarte
    Inherits System.Windows.Forms.Form

    Dim WithEvents NumericUpIsoliert As System.Windows.Forms.NumericUpDown
    Dim WithEvents NumericDownIsoliert As System.Windows.Forms.NumericUpDown

#Region "Bereich f체r Eigenschaften"

    ''' <summary>
    ''' VB upper bounds are inclusive, so each "0 To 31" array holds 32 elements and each "0 To 30"
    ''' array below holds 31; both names on this line are Single.
    ''' </summary>
    Private FirstColumnValues(0 To 31), SecondColumnValues(0 To 31) As Single
    Private ThirdColumnCodes(0 To 31) As Integer

    Private LastColumnValues(0 To 31) As Single
    Private _maxCost As Single = 0
    Private _counts(0 To 30) As Integer
    Private _leadTimes(0 To 30) As Single
    Private _adjustedValues(0 To 30) As Single
    Private _delays(0 To 30) As Single
    Private _cumulativeSurplus(0 To 30) As Single
    Private _bestSolution(0 To 30) As Single
    Private _costMatrix(0 To 31, 0 To 31) As Single
    Private _matrixB(0 To 31, 0 To 31) As Single
    Private _matrixC(0 To 31, 0 To 31) As Single
    Private _matrixD(0 To 31, 0 To 31) As Single
    ''' <summary>
    ''' This matrix alone mixes the two sizes: 32 rows by 31 columns.
    ''' </summary>
    Private _matrixE(0 To 31, 0 To 30) As Single

    Private _gradient(0 To 30), _residuals(0 To 31) As Single
#End Region

#Region "Bereich f체r lokale Variable"

    Private _bufferLevels(0 To 31) As Single
    Private _minimumStock(0 To 31) As Single
    Private _lowerLimits(0 To 31) As Single
    Private _limits(0 To 31) As Single
    Private _adjacency(0 To 31, 0 To 31) As Single
    Private _deviations(0 To 31) As Single
    Private _bestIndices(0 To 31) As Integer

#End Region

#Region "Bereich f체r Hilfsvariable"

    Private _errors(0 To 30) As Single
    Private _backlog(0 To 30) As Single
    Private Scales(0 To 30) As Single
    Private _history(0 To 30) As Single
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        Dim anzahl As Integer
        ' Only the help-item setup is guarded, so a failure here skips the new menu entry but lets
        ' the rest of the constructor still set all texts.
        Try
            Dim HilfeItem As New System.Windows.Forms.ToolStripMenuItem
            With HilfeItem
                .Text = ""
                ' The new font keeps the default name, style and unit and is 2 points larger.
                .Font = New System.Drawing.Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                AddHandler HilfeItem.Click, AddressOf HilfeAufrufen
            End With
            anzahl = MenuStrip1.Items.Count
            ' Inserting at Count - 1 places the item just before the last existing entry, so with
            ' 3 items it lands at index 2. On an empty strip the index is -1, the insert throws,
            ' and the Catch drops the item.
            MenuStrip1.Items.Insert(anzahl - 1, HilfeItem)
        Catch ex As Exception
        End Try

        EndeToolStripMenuItem.Text = Localization.SharedState.Ende
        BeispieleToolStripMenuItem.Text = Localization.SharedState.Beispiele
        Beispiel1ToolStripMenuItem.Text = Localization.SharedState.Beispiel1
        Beispiel2ToolStripMenuItem.Text = Localization.SharedState.Beispiel2
        Beispiel3ToolStripMenuItem.Text = Localization.SharedState.Beispiel3
        DateiToolStripMenuItem.Text = Localization.SharedState.Datei
        OeffnenToolStripMenuItem.Text = Localization.SharedState.FileFilter
        SpeichernToolStripMenuItem.Text = Localization.SharedState.XmlFilter
        OptimierenToolStripMenuItem.Text = Localization.SharedState.Optimieren
        OptionenToolStripMenuItem.Text = Localization.SharedState.Optionen

        lblAnzahlPerioden.Text = Localization.SharedState.AnzahlPerioden & ""
        lblCV.Text = Localization.SharedState.CV & ""
        lblRuestkosten.Text = Localization.SharedState.Ruestkosten & ""
        lblLagerkosten.Text = Localization.SharedState.Lagerkosten & ""
        lblReplikationen.Text = Localization.SharedState.Replikationen & ""
        lblAktuellesLos.Text = Localization.SharedState.AktuellesLos
        rbAktLosOptimieren.Text = Localization.SharedState.AktLosOptimieren
        Button1.Text = "" & Localization.SharedState.ButtonText

        ' These lines are outside the Try and need InitializeComponent to have created at least
        ' three tab pages; with fewer, the index throws and construction fails.
        TabControl1.TabPages(0).Text = Localization.SharedState.TabSeite1
        TabControl1.TabPages(1).Text = Localization.SharedState.TabSeite2
        TabControl1.TabPages(2).Text = Localization.SharedState.TabSeite3

        KopierenToolStripMenuItem.Text = Localization.SharedState.Kopieren
        TeXFormatInsClipboardToolStripMenuItem.Text = Localization.SharedState.TeXFormatInsClipboard
        ExcelDateiSpeichernToolStripMenuItem.Text = Localization.SharedState.ExcelDateiSpeichern
        DruckenToolStripMenuItem.Text = Localization.SharedState.Drucken
    End Sub

    Private Sub OnExitClick(ByVal sender As Object, ByVal e As EventArgs) Handles EndeToolStripMenuItem.Click
        FormularInitialisieren(Me)
    End Sub

#Region "Ereignisbehandler f체r Objekte"

    ''' <summary>
    ''' Unlike the F1 handler, this menu path does not check IsReady and always builds the topic
    ''' path from HelpFilePath and that ColorNames entry.
    ''' </summary>
    Public Sub HilfeAufrufen()
        Dim FormularIndex As String
        ' The & already yields a String, so CStr only repeats the conversion.
        FormularIndex = CStr(Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(27200))
        Help.ShowHelp(Me, FormularIndex)

    End Sub
    Private Sub ShowHelpRequested(sender As System.Object, e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Dim FormularIndex As String
        ' When IsReady is false the help path is not built, and F1 opens the fixed content topic
        ' instead.
        If Helpers.FlexGridHelpers.IsReady Then
            FormularIndex = CStr(Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(27200))
            Help.ShowHelp(Me, FormularIndex)
        Else
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic)
        End If
    End Sub

#End Region

End Class
End Namespace
