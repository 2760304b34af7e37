Namespace PMT
Partial Class TRPROB

    Friend Shared Function GetSystemControl(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, TRPROB).glsys
    End Function

    Friend Shared Function GetResultBox(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, TRPROB).ergeb
    End Function

    Friend Shared Function GetDataList(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, TRPROB).list2
    End Function

    Friend Shared Function GetTableLayout(target As Object) As System.Windows.Forms.TableLayoutPanel
        Return DirectCast(target, TRPROB).TableLayoutPanel1
    End Function

    Friend Shared Function GetSizer(target As Object) As C1.Win.C1Sizer.C1Sizer
        Return DirectCast(target, TRPROB).C1Sizer1
    End Function

    Friend Shared Function GetButton1(target As Object) As System.Windows.Forms.Button
        Return DirectCast(target, TRPROB).Button1
    End Function

    Friend Shared Function GetNBBox(target As Object) As System.Windows.Forms.TextBox
        Return DirectCast(target, TRPROB).NBBox
    End Function

    Friend Shared Function GetNABox(target As Object) As System.Windows.Forms.TextBox
        Return DirectCast(target, TRPROB).NABox
    End Function

    Friend Shared Function GetMenuStrip(target As Object) As System.Windows.Forms.MenuStrip
        Return DirectCast(target, TRPROB).MenuStrip1
    End Function

    Friend Shared Function GetSupplierCountLabel(target As Object) As System.Windows.Forms.Label
        Return DirectCast(target, TRPROB).lblAnzahlAnbieter
    End Function

    Friend Shared Function GetDemanderCountLabel(target As Object) As System.Windows.Forms.Label
        Return DirectCast(target, TRPROB).lblAnzahlNachfrager
    End Function

    Friend Shared Function GetContextMenu(target As Object) As System.Windows.Forms.ContextMenuStrip
        Return DirectCast(target, TRPROB).ContextMenuStrip1
    End Function

    Friend Shared Function GetFileMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, TRPROB).DateiToolStripMenuItem
    End Function

    Friend Shared Function GetExamplesMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, TRPROB).BeispieleToolStripMenuItem
    End Function

    Friend Shared Function GetTeXClipboardMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, TRPROB).TeXFormatInsClipboardToolStripMenuItem
    End Function

    Friend Shared Function GetSaveMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, TRPROB).SpeichernToolStripMenuItem
    End Function

    Friend Shared Function GetPrintMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, TRPROB).DruckenToolStripMenuItem
    End Function

    Friend Shared Function GetOpenMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, TRPROB).ÖffnenToolStripMenuItem
    End Function

    Friend Shared Function GetExitMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, TRPROB).EndeToolStripMenuItem
    End Function

    Friend Shared Function GetExcelSaveMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, TRPROB).ExcelDateiSpeichernToolStripMenuItem
    End Function

    Friend Shared Function GetExample1MenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, TRPROB).Beispiel1ToolStripMenuItem
    End Function

    Friend Shared Function GetExample2MenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, TRPROB).Beispiel2ToolStripMenuItem
    End Function

    Friend Shared Function GetExample3MenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, TRPROB).Beispiel3ToolStripMenuItem
    End Function

    Friend Shared Function GetExample4MenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, TRPROB).Beispiel4ToolStripMenuItem
    End Function

    Friend Shared Function GetCopyMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, TRPROB).KopierenToolStripMenuItem
    End Function

    Friend Shared Function GetErrorProvider(target As Object) As System.Windows.Forms.ErrorProvider
        Return DirectCast(target, TRPROB).ErrorProvider1
    End Function

    Friend Shared Function GetOpenFileDialog(target As Object) As System.Windows.Forms.OpenFileDialog
        Return DirectCast(target, TRPROB).OpenFileDialog1
    End Function

    Friend Shared Sub SetTeXClipboardMenuItem(target As Object, value As Object)
        DirectCast(target, TRPROB).TeXFormatInsClipboardToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetPrintMenuItem(target As Object, value As Object)
        DirectCast(target, TRPROB).DruckenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetOpenFileDialog1(target As Object, value As Object)
        DirectCast(target, TRPROB).OpenFileDialog1 = DirectCast(value, System.Windows.Forms.OpenFileDialog)
    End Sub

    Friend Shared Sub SetNABox(target As Object, value As Object)
        DirectCast(target, TRPROB).NABox = DirectCast(value, System.Windows.Forms.TextBox)
    End Sub

    Friend Shared Sub SetExcelSaveMenuItem(target As Object, value As Object)
        DirectCast(target, TRPROB).ExcelDateiSpeichernToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetDemanderCountLabel(target As Object, value As Object)
        DirectCast(target, TRPROB).lblAnzahlNachfrager = DirectCast(value, System.Windows.Forms.Label)
    End Sub

    Friend Shared Sub SetCopyMenuItem(target As Object, value As Object)
        DirectCast(target, TRPROB).KopierenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetContextMenuStrip1(target As Object, value As Object)
        DirectCast(target, TRPROB).ContextMenuStrip1 = DirectCast(value, System.Windows.Forms.ContextMenuStrip)
    End Sub

    Friend Shared Sub SetButton1(target As Object, value As Object)
        DirectCast(target, TRPROB).Button1 = DirectCast(value, System.Windows.Forms.Button)
    End Sub

    Friend Shared Sub SetSaveFileDialog(target As Object, value As Object)
        DirectCast(target, TRPROB).SaveFileDialog1 = DirectCast(value, System.Windows.Forms.SaveFileDialog)
    End Sub

    Friend Shared Sub AssignTableLayoutPanel(target As Object, value As Object)
        DirectCast(target, TRPROB).TableLayoutPanel1 = DirectCast(value, System.Windows.Forms.TableLayoutPanel)
    End Sub

    Friend Shared Sub AssignSpeichernMenuItem(target As Object, value As Object)
        DirectCast(target, TRPROB).SpeichernToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignOeffnenMenuItem(target As Object, value As Object)
        DirectCast(target, TRPROB).ÖffnenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignNBBox(target As Object, value As Object)
        DirectCast(target, TRPROB).NBBox = DirectCast(value, System.Windows.Forms.TextBox)
    End Sub

    Friend Shared Sub AssignMenuStrip(target As Object, value As Object)
        DirectCast(target, TRPROB).MenuStrip1 = DirectCast(value, System.Windows.Forms.MenuStrip)
    End Sub

    Friend Shared Sub AssignList2(target As Object, value As Object)
        DirectCast(target, TRPROB).list2 = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub AssignLblAnzahlAnbieter(target As Object, value As Object)
        DirectCast(target, TRPROB).lblAnzahlAnbieter = DirectCast(value, System.Windows.Forms.Label)
    End Sub

    Friend Shared Sub AssignGlsys(target As Object, value As Object)
        DirectCast(target, TRPROB).glsys = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub AssignErrorProvider(target As Object, value As Object)
        DirectCast(target, TRPROB).ErrorProvider1 = DirectCast(value, System.Windows.Forms.ErrorProvider)
    End Sub

    Friend Shared Sub AssignErgeb(target As Object, value As Object)
        DirectCast(target, TRPROB).ergeb = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub AssignEndeMenuItem(target As Object, value As Object)
        DirectCast(target, TRPROB).EndeToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignDateiMenuItem(target As Object, value As Object)
        DirectCast(target, TRPROB).DateiToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignC1Sizer(target As Object, value As Object)
        DirectCast(target, TRPROB).C1Sizer1 = DirectCast(value, C1.Win.C1Sizer.C1Sizer)
    End Sub

    Friend Shared Sub AssignBeispieleMenuItem(target As Object, value As Object)
        DirectCast(target, TRPROB).BeispieleToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignBeispiel4MenuItem(target As Object, value As Object)
        DirectCast(target, TRPROB).Beispiel4ToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignBeispiel3MenuItem(target As Object, value As Object)
        DirectCast(target, TRPROB).Beispiel3ToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignBeispiel2MenuItem(target As Object, value As Object)
        DirectCast(target, TRPROB).Beispiel2ToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignBeispiel1MenuItem(target As Object, value As Object)
        DirectCast(target, TRPROB).Beispiel1ToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub
End Class
End Namespace
