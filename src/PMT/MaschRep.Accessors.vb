Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class MaschRep

    ' The designer's InitializeComponent is not in the tree: this creates the controls that
    ' MaschRep.Designer.vb declares and that the other pieces use.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New MenuStrip()
        Me.EndeToolStripMenuItem = New ToolStripMenuItem()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.TableLayoutPanel3 = New TableLayoutPanel()
        Me.GroupBox1 = New GroupBox()
        Me.TableLayoutPanel1 = New TableLayoutPanel()
        Me.lblBedienzeit = New Label()
        Me.Label2 = New Label()
        Me.Ein1 = New TextBox()
        Me.Ein2 = New TextBox()
        Me.GroupBox2 = New GroupBox()
        Me.TableLayoutPanel2 = New TableLayoutPanel()
        Me.Label3 = New Label()
        Me.Label4 = New Label()
        Me.Ein3 = New TextBox()
        Me.Ein4 = New TextBox()
        Me.Panel1 = New Panel()
        Me.Button1 = New Button()
        Me.list2 = New C1FlexGrid()
        Me.FlexChart1 = New C1.Win.Chart.FlexChart()
        Me.ContextMenuStrip1 = New ContextMenuStrip(Me._components)
        Me.KopierenToolStripMenuItem = New ToolStripMenuItem()
        Me.TeXFormatInsClipboardToolStripMenuItem = New ToolStripMenuItem()
        Me.ExcelDateiSpeichernToolStripMenuItem = New ToolStripMenuItem()
        Me.DruckenToolStripMenuItem = New ToolStripMenuItem()
        Me.ContextMenuStrip2 = New ContextMenuStrip(Me._components)
        Me.BildSpeichernToolStripMenuItem = New ToolStripMenuItem()
        Me.BildKopierenToolStripMenuItem = New ToolStripMenuItem()
        Me.BildDruckenToolStripMenuItem = New ToolStripMenuItem()
        Me.ErrorProvider1 = New ErrorProvider(Me._components)
        Me.SuspendLayout()

        Me.ErrorProvider1.ContainerControl = Me
        Me.MenuStrip1.Items.AddRange(New ToolStripItem() {Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.EndeToolStripMenuItem.Name = "EndeToolStripMenuItem"
        Me.EndeToolStripMenuItem.Text = "Ende"

        Me.ContextMenuStrip1.Items.AddRange(New ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelDateiSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
        Me.KopierenToolStripMenuItem.Text = "Kopieren"
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = "TeX-Format ins Clipboard"
        Me.ExcelDateiSpeichernToolStripMenuItem.Text = "Excel-Datei speichern"
        Me.DruckenToolStripMenuItem.Text = "Drucken"
        Me.ContextMenuStrip2.Items.AddRange(New ToolStripItem() {Me.BildSpeichernToolStripMenuItem, Me.BildKopierenToolStripMenuItem, Me.BildDruckenToolStripMenuItem})
        Me.BildSpeichernToolStripMenuItem.Text = "Bild speichern"
        Me.BildKopierenToolStripMenuItem.Text = "Bild kopieren"
        Me.BildDruckenToolStripMenuItem.Text = "Bild drucken"

        ' Service data: mean repair time and mean running time of a machine between failures.
        Me.lblBedienzeit.Text = "Mittlere Reparaturzeit"
        Me.lblBedienzeit.AutoSize = True
        Me.Label2.Text = "Mittlere Laufzeit bis zum Ausfall"
        Me.Label2.AutoSize = True
        Me.Ein1.Name = "Ein1"
        Me.Ein2.Name = "Ein2"
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.Dock = DockStyle.Fill
        Me.TableLayoutPanel1.Controls.Add(Me.lblBedienzeit, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Ein1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Ein2, 1, 1)
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBox1.Dock = DockStyle.Fill
        Me.GroupBox1.Text = "Bedienung"

        ' System: number of repairmen and number of machines.
        Me.Label3.Text = "Anzahl Reparateure"
        Me.Label3.AutoSize = True
        Me.Label4.Text = "Anzahl Maschinen"
        Me.Label4.AutoSize = True
        Me.Ein3.Name = "Ein3"
        Me.Ein4.Name = "Ein4"
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.Dock = DockStyle.Fill
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Ein3, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Ein4, 1, 1)
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox2.Dock = DockStyle.Fill
        Me.GroupBox2.Text = "System"

        Me.Button1.Text = "Berechnen"
        Me.Button1.AutoSize = True
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Dock = DockStyle.Fill

        Me.list2.Name = ""
        Me.list2.Dock = DockStyle.Fill
        Me.list2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.FlexChart1.Dock = DockStyle.Fill
        Me.FlexChart1.ContextMenuStrip = Me.ContextMenuStrip2

        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 40.0F))
        Me.TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 60.0F))
        Me.TableLayoutPanel3.RowStyles.Add(New RowStyle(SizeType.Absolute, 90.0F))
        Me.TableLayoutPanel3.RowStyles.Add(New RowStyle(SizeType.Absolute, 40.0F))
        Me.TableLayoutPanel3.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0F))
        Me.TableLayoutPanel3.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.GroupBox2, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.list2, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.FlexChart1, 1, 2)
        Me.TableLayoutPanel3.Location = New Point(0, 0)
        Me.TableLayoutPanel3.Size = New Size(900, 520)
        Me.TableLayoutPanel3.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom

        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel3)
        Me.C1Sizer1.Dock = DockStyle.Fill
        Me.C1Sizer1.Name = "C1Sizer1"

        Me.ClientSize = New Size(910, 560)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MaschRep"
        Me.Text = "Maschinen-Reparatur-Problem"
        Me.KeyPreview = True
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>
    ''' Machine-repair (interference) model: N (Ein4) machines, each running an exponential time with
    ''' mean Ein2 before it fails, c (Ein3) repairmen with exponential repair time of mean Ein1
    ''' (finite-source queue M/M/c/N/N). The state n is the number of failed machines.
    ''' P(n) = C(N,n) r^n P(0) for n &lt;= c, and N!/((N-n)! c! c^(n-c)) r^n P(0) for n &gt; c,
    ''' with r = repair time / running time.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim repairTime, runTime, r, sum, L, Lq, lambdaEff As Double
        Dim n, N_, c As Integer
        Dim p() As Double

        repairTime = Val(Ein1.Text)
        runTime = Val(Ein2.Text)
        c = CInt(Val(Ein3.Text))
        N_ = CInt(Val(Ein4.Text))
        ' SampleValues holds 101 states, so at most 100 machines.
        If N_ < 1 Or N_ > 100 Or c < 1 Or repairTime <= 0 Or runTime <= 0 Then
            MsgBox("Ungültige Eingabe", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If
        r = repairTime / runTime

        ReDim p(N_)
        p(0) = 1
        For n = 1 To N_
            ' Failure rate in state n-1 is (N-n+1)/runTime, repair rate in state n is
            ' min(n,c)/repairTime.
            p(n) = p(n - 1) * (N_ - n + 1) * r / Math.Min(n, c)
        Next
        sum = 0
        For n = 0 To N_
            sum = sum + p(n)
        Next
        L = 0
        Lq = 0
        For n = 0 To N_
            p(n) = p(n) / sum
            L = L + n * p(n)
            If n > c Then Lq = Lq + (n - c) * p(n)
            SampleValues(n) = CSng(p(n))
        Next
        LastPointIndex = N_
        lambdaEff = (N_ - L) / runTime

        With list2
            .Rows.Count = 1
            .AddItem("P(0): alle Maschinen laufen" & vbTab & Format(p(0), "0.0000"))
            .AddItem("Mittlere Anzahl ausgefallener Maschinen L" & vbTab & Format(L, "0.0000"))
            .AddItem("Mittlere Anzahl wartender Maschinen Lq" & vbTab & Format(Lq, "0.0000"))
            .AddItem("Mittlere Anzahl laufender Maschinen" & vbTab & Format(N_ - L, "0.0000"))
            .AddItem("Ausfallrate (Durchsatz der Reparatur)" & vbTab & Format(lambdaEff, "0.0000"))
            .AddItem("Mittlere Ausfalldauer W" & vbTab & Format(L / lambdaEff, "0.0000"))
            .AddItem("Mittlere Wartezeit auf Reparatur Wq" & vbTab & Format(Lq / lambdaEff, "0.0000"))
            .AddItem("Auslastung der Reparateure" & vbTab & Format((L - Lq) / c, "0.0000"))
            .AddItem("Verfügbarkeit einer Maschine" & vbTab & Format((N_ - L) / N_, "0.0000"))
        End With
        ResizeGridColumns(Nothing, Nothing)
        BuildChart()
    End Sub

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
        CloseForm(sender, e)
    End Sub

    Private Sub drucken()
        pomall.fgDrucken(Me.ContextMenuStrip1.SourceControl, Me.Text)
    End Sub

    Private Sub exportToExcel()
        pomall.fgAlsExcelSpeichern(Me.ContextMenuStrip1.SourceControl, "")
    End Sub

    Friend Shared Sub CopyGrid(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Shared Sub CopyGridAsTex(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        pomall.fgKopierenTex(grid, rows, cols)
    End Sub

End Class
End Namespace
