Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Class rcpsp
    Inherits System.Windows.Forms.Form

    Dim Spaetestzulaessig As Boolean = True
    Dim ErsterStart As Boolean = True
    Dim IsAnfangsfolge As Boolean = False
    Dim INF As Object = 9999
    Dim ShowRessource As Boolean = True
    Dim FAZ(20) As Single
    Dim FAZbackup(20) As Single
    Dim FEZ(20) As Single
    Dim SAZ(20) As Single
    Dim SEZ(20) As Single
    Dim GP(20) As Single
    Dim FE(20) As Single
    Dim SE(20) As Single
    Dim Eingeplant(20) As Integer
    Dim ResNr(20) As Integer
    Dim ResBed(20) As Integer
    Dim kjr(20, 20) As Integer
    Dim fehler As Boolean = False
    Dim Planungshorizont As Integer = 0
    Dim CumBed(20) As Integer
    Dim ResKap(20) As Integer
    Dim ResBeleg(1, MaxResbelegPerioden) As Single
    Dim Farbe(20) As Color
    Dim Prio(20) As Integer
    Dim KnotenFarbe(20) As Long
    Dim Farbcode(30) As Color
    Dim shapeleft(30) As Long
    Dim shapetop(30) As Single
    Dim VorNachColor As Color = Color.Red
    Dim Protokoll As Boolean = False
    Dim deltaij(20, 20) As Integer
    Dim LongestPath(20, 20) As Integer
    Dim VorgaengerListe As New Dictionary(Of Integer, PredListe)
    Dim ES(20) As Integer
    Dim LS(20) As Integer
    Dim ListC As New List(Of Integer)
    Dim ListE As New List(Of Integer)
    Dim ListG As New List(Of Integer)
    Dim ListVohneC As New List(Of Integer)
    Dim S(20) As Integer
    Dim p(20) As Integer
    Dim maxT As Integer = 0
    Dim lngctr As Long = 0L

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.Text = Local.strtooltipRCPSP3a
        OptionenToolStripMenuItem.Text = Local.strOptionen
        SchrittweiseToolStripMenuItem.Text = Local.strSchrittweise
        DateiToolStripMenuItem.Text = Local.strDatei
        ÖffnenToolStripMenuItem.Text = Local.strOeffnen
        SpeichernToolStripMenuItem.Text = Local.strSpeichern
        NetzplanToolStripMenuItem.Text = Local.strNetzplan
        EndeToolStripMenuItem.Text = Local.strEnde
        BerechnungenToolStripMenuItem.Text = Local.strZeigeBerechnungen
        KopierenToolStripMenuItem.Text = Local.strCopy
        TEXKopierenToolStripMenuItem.Text = Local.strTEXKopieren
        EXCELSpeichernToolStripMenuItem.Text = Local.strEXCELSpeichern
        DruckenToolStripMenuItem.Text = Local.strDrucken
        BildDruckenToolStripMenuItem.Text = Local.strBildDrucken
        BildSpeichernToolStripMenuItem.Text = Local.strBildSpeichern
        BildKopierenToolStripMenuItem.Text = Local.strBildkopieren
        GanttChartDruckenToolStripMenuItem.Text = Local.strGanttChartDrucken
        GanttChartKopierenToolStripMenuItem.Text = Local.strGanttChartKopieren
        GanttChartSpeichernToolStripMenuItem.Text = Local.strGanttChartSpeichern
        ZeichenVerkleinernToolStripMenuItem.Text = Local.strZeichenverkleinern
        ZeichenVergroessernToolStripMenuItem.Text = Local.strZeichenvergroessern
        StartButton.Text = "" & Local.strStart
        WeiterButton.Text = "" & Local.strWeiter
        LabelAnzahlArbeitsgaenge.Text = Local.strAnzahlArbeitsgaenge & ""
        TabPageDaten.Text = Local.strDaten
        TabPageNetzplan.Text = Local.strNetzplan
        TabPageGantt.Text = Local.strGanttChart
        TabPageRessourcenbedarfe.Text = CStr(Local.strRessourcenbedarfe)
        TabPageRessourcenbelastung.Text = Local.strRessourcenbelastung
        KürzesteOperationszeitToolStripMenuItem.Text = Local.strKOZlang
        LängsteOperationszeitToolStripMenuItem.Text = Local.strLOZlang
        AnzahlDirekterNachfolgerToolStripMenuItem.Text = Local.strAnzahldirekterNachfolger
        PufferzeitenToolStripMenuItem.Text = Local.strPufferzeiten
        GroessterKapazitaetsbedarfToolStripMenuItem.Text = Local.strGroessterKapazitaetsbedarf
        PositionswertToolStripMenuItem.Text = Local.strPositionswert
        AnzahlNachfolgerToolStripMenuItem.Text = Local.strAnzahlNachfolger
        ProtokollToolStripMenuItem.Text = Local.strProtokoll
        VorgangsindexToolStripMenuItem.Text = Local.strVorgangsindex
        AllesAnzeigenToolStripMenuItem.Text = Local.strAllesAnzeigen
        LabelAnzahlRessourcen.Text = Local.strAnzahlRessourcen
        PrioritätsregelnToolStripMenuItem.Text = Local.strKriterium
        OnlineOptimierenToolStripMenuItem.Text = Local.strOnlineOptimieren
        AMPLLokalSpeichernToolStripMenuItem.Text = Local.strAMPLLokalSpeichern
        AMPLNeosSpeichernToolStripMenuItem.Text = Local.strAMPLNeosSpeichern
        OPLDateiLokalErzeugenToolStripMenuItem.Text = Local.strOPLDateiLokalErzeugen
        Spaetestzulaessig = True
        GanttanzeigeToolStripMenuItem.Checked = Spaetestzulaessig
        If Spaetestzulaessig Then
            GanttanzeigeToolStripMenuItem.Text = Local.strGanttSpaetest
        Else
            GanttanzeigeToolStripMenuItem.Text = Local.strGanttFruehest
        End If
        Regel = 1
        Priorit(Regel)
        If OhneAnfangsfolgeToolStripMenuItem.Checked Then
            IsAnfangsfolge = False
        Else
            IsAnfangsfolge = True
        End If
    End Sub

    Private Sub GanttanzeigeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        GanttanzeigeToolStripMenuItem.Checked = Not GanttanzeigeToolStripMenuItem.Checked
        Spaetestzulaessig = GanttanzeigeToolStripMenuItem.Checked
        If Spaetestzulaessig Then
            GanttanzeigeToolStripMenuItem.Text = Local.strGanttSpaetest
        Else
            GanttanzeigeToolStripMenuItem.Text = Local.strGanttFruehest
        End If
    End Sub

    Private Sub Button1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            LabelAnzahlArbeitsgaenge.Focus()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub NRBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            NumRes = CInt(NRBox.Text)
            Gridaufbau()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub fgkjr_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        fgkjrlesen()
    End Sub

    Private Sub MIPanschalten()
        If MIPAusgabe Then
            If OPLAusgabe Then
                OPLDateiLokalErzeugenToolStripMenuItem.Enabled = True
            Else
                OPLDateiLokalErzeugenToolStripMenuItem.Enabled = False
            End If
        Else
            AMPLLokalSpeichernToolStripMenuItem.Enabled = False
            AMPLNeosSpeichernToolStripMenuItem.Enabled = False
            OPLDateiLokalErzeugenToolStripMenuItem.Enabled = False
            OnlineOptimierenToolStripMenuItem.Enabled = False
            MIPToolStripMenuItem.Enabled = False
        End If
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If CType(sender, TabControl).SelectedIndex = 2 Then
            bild3(0)
        End If
    End Sub

    Private Sub fgkjr_BeforeRowColChange(ByVal sender As Object, ByVal e As RangeEventArgs)
        Dim newRange As CellRange
        newRange = e.NewRange
        If newRange.ContainsRow(0) Then
            e.Cancel = True
        End If
    End Sub
End Class
End Namespace
