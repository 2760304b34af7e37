Namespace PMT
''' <summary>
''' Accessors of the form's own controls, as the other pieces of DDLTFALT call them.
''' </summary>
Partial Class DDLTFALT
    Friend Shared Sub AssignMenuStrip(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).MenuStrip1 = value
    End Sub

    Friend Shared Sub AssignBeispieleItem(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).BeispieleToolStripMenuItem = value
    End Sub

    Friend Shared Sub AssignBeispiel1Item(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).Beispiel1ToolStripMenuItem = value
    End Sub

    Friend Shared Sub AssignBeispiel2Item(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).Beispiel2ToolStripMenuItem = value
    End Sub

    Friend Shared Sub AssignBeispiel3Item(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).Beispiel3ToolStripMenuItem = value
    End Sub

    Friend Shared Sub AssignEndeItem(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).EndeToolStripMenuItem = value
    End Sub

    Friend Shared Sub AssignSizer1(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).C1Sizer1 = value
    End Sub

    Friend Shared Sub AssignSizer2(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).C1Sizer2 = value
    End Sub

    Friend Shared Sub AssignSumLabel(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).lblSumPD = value
    End Sub

    Friend Shared Sub AssignGroupBox(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).GroupBox2 = value
    End Sub

    Friend Shared Sub AssignFlexGrid(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).fgProbL = value
    End Sub

    Friend Shared Sub SetSumLeftTextBox(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).txtSumL = value
    End Sub

    Friend Shared Sub SetSumLeftLabel(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).LblSumPL = value
    End Sub

    Friend Shared Sub SetSumDTextBox(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).txtSumD = value
    End Sub

    Friend Shared Sub SetFirstGroupBox(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).GroupBox1 = value
    End Sub

    Friend Shared Sub SetProbabilityGrid(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).fgProb = value
    End Sub

    Friend Shared Sub SetMainTabControl(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).TabControl1 = value
    End Sub

    Friend Shared Sub SetFirstTabPage(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).TabPage1 = value
    End Sub

    Friend Shared Sub SetFlexChart(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).FlexChart1 = value
    End Sub

    Friend Shared Sub SetSecondTabPage(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).TabPage2 = value
    End Sub

    Friend Shared Sub SetListGrid(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).List1 = value
    End Sub

    Friend Shared Sub SetTableLayoutPanel(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).TableLayoutPanel2 = value
    End Sub

    Friend Shared Sub SetDemandCountLabel(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).lblAnzahlNachfrage = value
    End Sub

    Friend Shared Sub SetMlTextBox(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).MlTextBox = value
    End Sub

    Friend Shared Sub SetWbzCountLabel(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).WbzCountLabel = value
    End Sub

    Friend Shared Sub SetMrTextBox(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).MrTextBox = value
    End Sub

    Friend Shared Sub SetFirstButton(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).Button1 = value
    End Sub

    Friend Shared Sub SetSecondLabel(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).Label2 = value
    End Sub

    Friend Shared Sub SetVeinTextBox(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).Vein = value
    End Sub

    Friend Shared Sub SetSecondContextMenu(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).ContextMenuStrip2 = value
    End Sub

    Friend Shared Sub SetSaveImageMenuItem(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).BildSpeichernToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetCopyImageMenuItem(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).BildKopierenToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetPrintImageMenuItem(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).BildDruckenToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetErrorProvider(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).ErrorProvider1 = value
    End Sub

    Friend Shared Sub ApplySaveFileDialog(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).SaveFileDialog1 = value
    End Sub

    Friend Shared Sub SetMainContextMenu(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).ContextMenuStrip1 = value
    End Sub

    Friend Shared Sub SetCopyMenuItem(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).KopierenToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetTeXClipboardMenuItem(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).TeXFormatInsClipboardToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetExcelSaveMenuItem(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).ExcelDateiSpeichernToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetPrintMenuItem(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).DruckenToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetOptionsMenuItem(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).OptionenToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetDeficitCalcMenuItem(ByVal target As Object, ByVal value As Object)
        CType(target, DDLTFALT).DefizitberechnenToolStripMenuItem = value
    End Sub

    Friend Shared Function GetLeftProbabilityGrid(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).fgProbL
    End Function

    Friend Shared Function GetProbabilityGrid(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).fgProb
    End Function

    Friend Shared Function GetSumLTextBox(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).txtSumL
    End Function

    Friend Shared Function GetSumLLabel(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).LblSumPL
    End Function

    Friend Shared Function GetSumLeftLabel(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).LblSumPL
    End Function

    Friend Shared Function GetSumPDLabel(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).lblSumPD
    End Function

    Friend Shared Function GetSumDTextBox(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).txtSumD
    End Function

    Friend Shared Function GetCountWBZLabel(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).WbzCountLabel
    End Function

    Friend Shared Function GetDemandCountLabel(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).lblAnzahlNachfrage
    End Function

    Friend Shared Function GetMLControl(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).MlTextBox
    End Function

    Friend Shared Function GetMRControl(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).MrTextBox
    End Function

    Friend Shared Function GetVeinControl(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).Vein
    End Function

    Friend Shared Function GetLabel2(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).Label2
    End Function

    Friend Shared Function GetButton1(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).Button1
    End Function

    Friend Shared Function GetFirstGroupBox(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).GroupBox1
    End Function

    Friend Shared Function GetSecondGroupBox(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).GroupBox2
    End Function

    Friend Shared Function GetMainTabControl(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).TabControl1
    End Function

    Friend Shared Function GetFirstTabPage(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).TabPage1
    End Function

    Friend Shared Function GetSecondTabPage(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).TabPage2
    End Function

    Friend Shared Function GetFlexChart(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).FlexChart1
    End Function

    Friend Shared Function GetListGrid(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).List1
    End Function

    Friend Shared Function GetTableLayoutPanel(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).TableLayoutPanel2
    End Function

    Friend Shared Function GetMainContextMenu(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).ContextMenuStrip1
    End Function

    Friend Shared Function GetSecondContextMenu(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).ContextMenuStrip2
    End Function

    Friend Shared Function GetCopyImageMenuItem(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).BildKopierenToolStripMenuItem
    End Function

    Friend Shared Function GetSaveImageMenuItem(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).BildSpeichernToolStripMenuItem
    End Function

    Friend Shared Function GetPrintImageMenuItem(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).BildDruckenToolStripMenuItem
    End Function

    Friend Shared Function GetCopyMenuItem(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).KopierenToolStripMenuItem
    End Function

    Friend Shared Function GetTeXFormatClipboardMenuItem(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).TeXFormatInsClipboardToolStripMenuItem
    End Function

    Friend Shared Function GetExcelSaveMenuItem(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).ExcelDateiSpeichernToolStripMenuItem
    End Function

    Friend Shared Function GetPrintMenuItem(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).DruckenToolStripMenuItem
    End Function

    Friend Shared Function GetOptionsMenuItem(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).OptionenToolStripMenuItem
    End Function

    Friend Shared Function GetDeficitCalculationMenuItem(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).DefizitberechnenToolStripMenuItem
    End Function

    Friend Shared Function GetExamplesMenuItem(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).BeispieleToolStripMenuItem
    End Function

    Friend Shared Function GetExample1MenuItem(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).Beispiel1ToolStripMenuItem
    End Function

    Friend Shared Function GetExample2MenuItem(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).Beispiel2ToolStripMenuItem
    End Function

    Friend Shared Function GetExample3MenuItem(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).Beispiel3ToolStripMenuItem
    End Function

    Friend Shared Function GetExitMenuItem(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).EndeToolStripMenuItem
    End Function

    Friend Shared Function GetMainMenuStrip(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).MenuStrip1
    End Function

    Friend Shared Function GetFirstSizer(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).C1Sizer1
    End Function

    Friend Shared Function GetSecondSizer(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).C1Sizer2
    End Function

    Friend Shared Function GetErrorProvider(ByVal target As Object) As Object
        Return CType(target, DDLTFALT).ErrorProvider1
    End Function

End Class
End Namespace
