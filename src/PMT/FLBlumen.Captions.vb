' Sets the form's captions from SharedState strings and adds a help item to the menu strip during
' construction, then, once the form is first shown, calls Select on a label found inside a sizer's
' table layout. The two steps share no state. Failures in the menu setup and in the label search
' are swallowed.
Imports C1.Win.C1Sizer
Imports Localization

Namespace PMT
Partial Public Class FLBlumen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Zero-initialized Single grid with indices 0 to 5 by 0 to 50, so 6 by 51 values.
    ''' </summary>
    Dim _cellValues(5, 50) As Single

    Public Sub New()
        InitializeComponent()
        Try
            Dim a As New ToolStripMenuItem
            With a
                .Text = ""
                ' Keeps the default font's family, style and unit but makes it two points larger.
                .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler a.Click, AddressOf HilfeAufrufen
            End With
            Dim b As Integer = MenuStrip1.Items.Count
            ' Inserts before the current last item: with 4 items it goes to index 3, pushing the
            ' old last item to index 4. With no items, index -1 throws, and the Catch skips only
            ' the menu item.
            MenuStrip1.Items.Insert(b - 1, a)
        Catch ex As Exception
        End Try
        ' These assignments run after the Try block, so captions are set even if adding the menu
        ' item failed.
        Me.Text = SharedState.SharedSlot037
        EndeToolStripMenuItem.Text = SharedState.EndeText
        OptionenToolStripMenuItem.Text = SharedState.OptionenText
        lblAnzahlStationen.Text = SharedState.AnzahlStationenText & ""
        lblMaxPuffergröße.Text = SharedState.MaxPuffergroesseText & ""
        lblVariationskoeffizient.Text = SharedState.VariationskoeffizientText & ""
        Button1.Text = "" & SharedState.Button1Text
        TabControl1.TabPages(0).Text = SharedState.TabPage1Text
        TabControl1.TabPages(1).Text = SharedState.TabPage2Text
        KopierenToolStripMenuItem.Text = SharedState.KopierenText
        TeXFormatInsClipboardToolStripMenuItem.Text = SharedState.TeXClipboardText
        ExcelDateiSpeichernToolStripMenuItem.Text = SharedState.ExcelSpeichernText
        DruckenToolStripMenuItem.Text = SharedState.DruckenText
        BildDruckenToolStripMenuItem.Text = SharedState.BildDruckenText
        BildSpeichernToolStripMenuItem.Text = SharedState.BildSpeichernText
        BildKopierenToolStripMenuItem.Text = SharedState.BildKopierenText
    End Sub

    Private Sub OnFormShown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        Try
            ' Walks sizer, then table layout panel, then label, in collection order. It returns at
            ' the first label, so at most one control is selected.
            For Each g As Control In Me.Controls
                If TypeOf g Is C1Sizer Then
                    For Each j As Control In g.Controls
                        If TypeOf j Is TableLayoutPanel Then
                            For Each n As Control In j.Controls
                                If TypeOf n Is Label Then
                                    n.Select()
                                    Return
                                End If
                            Next
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace
