Namespace PMT
Partial Public Class Ablauf

    Friend Shared Function GetBeispiel1ToolStripMenuItem(f As Ablauf) As System.Windows.Forms.ToolStripMenuItem
        Return f.Beispiel1ToolStripMenuItem
    End Function
    Friend Shared Function GetBeispiel2ToolStripMenuItem(f As Ablauf) As System.Windows.Forms.ToolStripMenuItem
        Return f.Beispiel2ToolStripMenuItem
    End Function
    Friend Shared Function GetBeispiel3ToolStripMenuItem(f As Ablauf) As System.Windows.Forms.ToolStripMenuItem
        Return f.Beispiel3ToolStripMenuItem
    End Function
    Friend Shared Function GetBeispiel4ToolStripMenuItem(f As Ablauf) As System.Windows.Forms.ToolStripMenuItem
        Return f.Beispiel4ToolStripMenuItem
    End Function
    Friend Shared Function GetBeispieleToolStripMenuItem(f As Ablauf) As System.Windows.Forms.ToolStripMenuItem
        Return f.BeispieleToolStripMenuItem
    End Function
    Friend Shared Function GetC1Sizer1(f As Ablauf) As C1.Win.C1Sizer.C1Sizer
        Return f.C1Sizer1
    End Function
    Friend Shared Function GetC1Sizer3(f As Ablauf) As C1.Win.C1Sizer.C1Sizer
        Return f.C1Sizer3
    End Function
    Friend Shared Function GetC1Sizer4(f As Ablauf) As C1.Win.C1Sizer.C1Sizer
        Return f.C1Sizer4
    End Function
    Friend Shared Function GetContextMenuStrip1(f As Ablauf) As System.Windows.Forms.ContextMenuStrip
        Return f.ContextMenuStrip1
    End Function
    Friend Shared Function GetContextMenuStrip4(f As Ablauf) As System.Windows.Forms.ContextMenuStrip
        Return f.ContextMenuStrip4
    End Function
    Friend Shared Function GetDateiToolStripMenuItem(f As Ablauf) As System.Windows.Forms.ToolStripMenuItem
        Return f.DateiToolStripMenuItem
    End Function
    Friend Shared Function GetEndeToolStripMenuItem(f As Ablauf) As System.Windows.Forms.ToolStripMenuItem
        Return f.EndeToolStripMenuItem
    End Function
    Friend Shared Function GetErgeb(f As Ablauf) As C1.Win.C1FlexGrid.C1FlexGrid
        Return f.ergeb
    End Function
    Friend Shared Function GetExcelDateiSpeichernToolStripMenuItem(f As Ablauf) As System.Windows.Forms.ToolStripMenuItem
        Return f.ExcelDateiSpeichernToolStripMenuItem
    End Function
    Friend Shared Function GetGanttChartDruckenToolStripMenuItem(f As Ablauf) As System.Windows.Forms.ToolStripMenuItem
        Return f.GanttChartdruckenToolStripMenuItem
    End Function
    Friend Shared Function GetGanttChartKopierenToolStripMenuItem(f As Ablauf) As System.Windows.Forms.ToolStripMenuItem
        Return f.GanttChartkopierenToolStripMenuItem
    End Function
    Friend Shared Function GetGanttChartSpeichernToolStripMenuItem(f As Ablauf) As System.Windows.Forms.ToolStripMenuItem
        Return f.GanttChartSpeichernToolStripMenuItem
    End Function
    Friend Shared Function GetGlsys(f As Ablauf) As C1.Win.C1FlexGrid.C1FlexGrid
        Return f.glsys
    End Function
    Friend Shared Function GetGroupBox1(f As Ablauf) As System.Windows.Forms.GroupBox
        Return f.GroupBox1
    End Function
    Friend Shared Function GetKopierenToolStripMenuItem(f As Ablauf) As System.Windows.Forms.ToolStripMenuItem
        Return f.KopierenToolStripMenuItem
    End Function
    Friend Shared Function GetLblAnzahlAuftrage(f As Ablauf) As System.Windows.Forms.Label
        Return f.lblAnzahlAuftrage
    End Function
    Friend Shared Function GetList2(f As Ablauf) As C1.Win.C1FlexGrid.C1FlexGrid
        Return f.List2
    End Function
    Friend Shared Function GetMenuStrip1(f As Ablauf) As System.Windows.Forms.MenuStrip
        Return f.MenuStrip1
    End Function
    Friend Shared Function GetNPbox(f As Ablauf) As System.Windows.Forms.TextBox
        Return f.NPbox
    End Function
    Friend Shared Function GetPomGantt1(f As Ablauf) As POMGantt
        Return f.PomGantt1
    End Function
    Friend Shared Function GetRadAuftragsIndex(f As Ablauf) As System.Windows.Forms.RadioButton
        Return f.radAuftragsIndex
    End Function
    Friend Shared Function GetRadFCFS(f As Ablauf) As System.Windows.Forms.RadioButton
        Return f.radFCFS
    End Function
    Friend Shared Function GetRadHodgson(f As Ablauf) As System.Windows.Forms.RadioButton
        Return f.radHodgson
    End Function
    Friend Shared Function GetRadKOZ(f As Ablauf) As System.Windows.Forms.RadioButton
        Return f.radKOZ
    End Function
    Friend Shared Function GetRadLOZ(f As Ablauf) As System.Windows.Forms.RadioButton
        Return f.radLOZ
    End Function
    Friend Shared Function GetRadLiefertermin(f As Ablauf) As System.Windows.Forms.RadioButton
        Return f.radLiefertermin
    End Function
    Friend Shared Function GetSpeichernToolStripMenuItem(f As Ablauf) As System.Windows.Forms.ToolStripMenuItem
        Return f.SpeichernToolStripMenuItem
    End Function
    Friend Shared Function GetTabControl1(f As Ablauf) As System.Windows.Forms.TabControl
        Return f.TabControl1
    End Function
    Friend Shared Function GetTabPage1(f As Ablauf) As System.Windows.Forms.TabPage
        Return f.TabPage1
    End Function
    Friend Shared Function GetTabPage2(f As Ablauf) As System.Windows.Forms.TabPage
        Return f.TabPage2
    End Function
    Friend Shared Function GetTableLayoutPanel1(f As Ablauf) As System.Windows.Forms.TableLayoutPanel
        Return f.TableLayoutPanel1
    End Function
    Friend Shared Function GetTableLayoutPanel2(f As Ablauf) As System.Windows.Forms.TableLayoutPanel
        Return f.TableLayoutPanel2
    End Function
    Friend Shared Function GetTeXFormatInsClipboardToolStripMenuItem(f As Ablauf) As System.Windows.Forms.ToolStripMenuItem
        Return f.TeXFormatInsClipboardToolStripMenuItem
    End Function
    Friend Shared Function GetToolStripMenuItem1(f As Ablauf) As System.Windows.Forms.ToolStripSeparator
        Return f.ToolStripMenuItem1
    End Function
    Friend Shared Function GetZeichenVerkleinernToolStripMenuItem(f As Ablauf) As System.Windows.Forms.ToolStripMenuItem
        Return f.ZeichenVerkleinernToolStripMenuItem
    End Function
    Friend Shared Sub SetBeispiel1ToolStripMenuItem(f As Ablauf, value As System.Windows.Forms.ToolStripMenuItem)
        f.Beispiel1ToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetBeispiel2ToolStripMenuItem(f As Ablauf, value As System.Windows.Forms.ToolStripMenuItem)
        f.Beispiel2ToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetBeispiel3ToolStripMenuItem(f As Ablauf, value As System.Windows.Forms.ToolStripMenuItem)
        f.Beispiel3ToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetBeispiel4ToolStripMenuItem(f As Ablauf, value As System.Windows.Forms.ToolStripMenuItem)
        f.Beispiel4ToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetBeispieleToolStripMenuItem(f As Ablauf, value As System.Windows.Forms.ToolStripMenuItem)
        f.BeispieleToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetC1Sizer1(f As Ablauf, value As C1.Win.C1Sizer.C1Sizer)
        f.C1Sizer1 = value
    End Sub
    Friend Shared Sub SetC1Sizer3(f As Ablauf, value As C1.Win.C1Sizer.C1Sizer)
        f.C1Sizer3 = value
    End Sub
    Friend Shared Sub SetC1Sizer4(f As Ablauf, value As C1.Win.C1Sizer.C1Sizer)
        f.C1Sizer4 = value
    End Sub
    Friend Shared Sub SetContextMenuStrip1(f As Ablauf, value As System.Windows.Forms.ContextMenuStrip)
        f.ContextMenuStrip1 = value
    End Sub
    Friend Shared Sub SetContextMenuStrip4(f As Ablauf, value As System.Windows.Forms.ContextMenuStrip)
        f.ContextMenuStrip4 = value
    End Sub
    Friend Shared Sub SetDateiToolStripMenuItem(f As Ablauf, value As System.Windows.Forms.ToolStripMenuItem)
        f.DateiToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetDruckenToolStripMenuItem(f As Ablauf, value As System.Windows.Forms.ToolStripMenuItem)
        f.DruckenToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetEndeToolStripMenuItem(f As Ablauf, value As System.Windows.Forms.ToolStripMenuItem)
        f.EndeToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetErgeb(f As Ablauf, value As C1.Win.C1FlexGrid.C1FlexGrid)
        f.ergeb = value
    End Sub
    Friend Shared Sub SetExcelDateiSpeichernToolStripMenuItem(f As Ablauf, value As System.Windows.Forms.ToolStripMenuItem)
        f.ExcelDateiSpeichernToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetGanttChartSpeichernToolStripMenuItem(f As Ablauf, value As System.Windows.Forms.ToolStripMenuItem)
        f.GanttChartSpeichernToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetGanttChartSpeichernToolStripMenuItemSVG(f As Ablauf, value As System.Windows.Forms.ToolStripMenuItem)
        f.GanttChartSpeichernToolStripMenuItemSVG = value
    End Sub
    Friend Shared Sub SetGanttChartdruckenToolStripMenuItem(f As Ablauf, value As System.Windows.Forms.ToolStripMenuItem)
        f.GanttChartdruckenToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetGanttChartkopierenToolStripMenuItem(f As Ablauf, value As System.Windows.Forms.ToolStripMenuItem)
        f.GanttChartkopierenToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetGlsys(f As Ablauf, value As C1.Win.C1FlexGrid.C1FlexGrid)
        f.glsys = value
    End Sub
    Friend Shared Sub SetGroupBox1(f As Ablauf, value As System.Windows.Forms.GroupBox)
        f.GroupBox1 = value
    End Sub
    Friend Shared Sub SetKopierenToolStripMenuItem(f As Ablauf, value As System.Windows.Forms.ToolStripMenuItem)
        f.KopierenToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetLblAnzahlAuftrage(f As Ablauf, value As System.Windows.Forms.Label)
        f.lblAnzahlAuftrage = value
    End Sub
    Friend Shared Sub SetList2(f As Ablauf, value As C1.Win.C1FlexGrid.C1FlexGrid)
        f.List2 = value
    End Sub
    Friend Shared Sub SetMenuStrip1(f As Ablauf, value As System.Windows.Forms.MenuStrip)
        f.MenuStrip1 = value
    End Sub
    Friend Shared Sub SetNPbox(f As Ablauf, value As System.Windows.Forms.TextBox)
        f.NPbox = value
    End Sub
    Friend Shared Sub SetOpenFileDialog1(f As Ablauf, value As System.Windows.Forms.OpenFileDialog)
        f.OpenFileDialog1 = value
    End Sub
    Friend Shared Sub SetPomGantt1(f As Ablauf, value As POMGantt)
        f.PomGantt1 = value
    End Sub
    Friend Shared Sub SetRadAuftragsIndex(f As Ablauf, value As System.Windows.Forms.RadioButton)
        f.radAuftragsIndex = value
    End Sub
    Friend Shared Sub SetRadFCFS(f As Ablauf, value As System.Windows.Forms.RadioButton)
        f.radFCFS = value
    End Sub
    Friend Shared Sub SetRadHodgson(f As Ablauf, value As System.Windows.Forms.RadioButton)
        f.radHodgson = value
    End Sub
    Friend Shared Sub SetRadKOZ(f As Ablauf, value As System.Windows.Forms.RadioButton)
        f.radKOZ = value
    End Sub
    Friend Shared Sub SetRadLOZ(f As Ablauf, value As System.Windows.Forms.RadioButton)
        f.radLOZ = value
    End Sub
    Friend Shared Sub SetRadLiefertermin(f As Ablauf, value As System.Windows.Forms.RadioButton)
        f.radLiefertermin = value
    End Sub
    Friend Shared Sub SetSpeichernToolStripMenuItem(f As Ablauf, value As System.Windows.Forms.ToolStripMenuItem)
        f.SpeichernToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetTabControl1(f As Ablauf, value As System.Windows.Forms.TabControl)
        f.TabControl1 = value
    End Sub
    Friend Shared Sub SetTabPage1(f As Ablauf, value As System.Windows.Forms.TabPage)
        f.TabPage1 = value
    End Sub
    Friend Shared Sub SetTabPage2(f As Ablauf, value As System.Windows.Forms.TabPage)
        f.TabPage2 = value
    End Sub
    Friend Shared Sub SetTableLayoutPanel1(f As Ablauf, value As System.Windows.Forms.TableLayoutPanel)
        f.TableLayoutPanel1 = value
    End Sub
    Friend Shared Sub SetTableLayoutPanel2(f As Ablauf, value As System.Windows.Forms.TableLayoutPanel)
        f.TableLayoutPanel2 = value
    End Sub
    Friend Shared Sub SetTeXFormatInsClipboardToolStripMenuItem(f As Ablauf, value As System.Windows.Forms.ToolStripMenuItem)
        f.TeXFormatInsClipboardToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetToolStripMenuItem1(f As Ablauf, value As System.Windows.Forms.ToolStripSeparator)
        f.ToolStripMenuItem1 = value
    End Sub
    Friend Shared Sub SetZeichenVerkleinernToolStripMenuItem(f As Ablauf, value As System.Windows.Forms.ToolStripMenuItem)
        f.ZeichenVerkleinernToolStripMenuItem = value
    End Sub
    Friend Shared Function GetOpenFileToolStripMenuItem(f As Ablauf) As ToolStripMenuItem
        Return f.ÖffnenToolStripMenuItem
    End Function
    Friend Shared Sub SetOpenToolStripMenuItem(f As Ablauf, value As ToolStripMenuItem)
        f.ÖffnenToolStripMenuItem = value
    End Sub
    Friend Shared Function GetZeichenVergroessernToolStripMenuItem(f As Ablauf) As ToolStripMenuItem
        Return f.ZeichenVergrößernToolStripMenuItem
    End Function
    Friend Shared Sub SetZeichenVergroessernToolStripMenuItem(f As Ablauf, value As ToolStripMenuItem)
        f.ZeichenVergrößernToolStripMenuItem = value
    End Sub
    Friend Shared Function GetGanttChartSpeichernSvgToolStripMenuItem(f As Ablauf) As ToolStripMenuItem
        Return f.GanttChartSpeichernToolStripMenuItemSVG
    End Function
    Friend Shared Function GetErrorProvider(f As Ablauf) As ErrorProvider
        Return f.ErrorProvider1
    End Function

    Friend Shared Sub SetErrorProvider(f As Ablauf, value As ErrorProvider)
        f.ErrorProvider1 = value
    End Sub
    Friend Shared Sub SetSaveFileDialog(f As Ablauf, value As SaveFileDialog)
        f.SaveFileDialog1 = value
    End Sub

End Class
End Namespace
