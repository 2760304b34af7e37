Namespace PMT
Partial Class MainForm4

    Private ItemCount As Integer
    Private _currentStep As Integer

    Friend Shared Sub SetMainMenu(target As Object, value As Object)
        DirectCast(target, MainForm4).MenuStrip1 = DirectCast(value, MenuStrip)
    End Sub

    Friend Shared Sub SetFileMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).DateiToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetOpenMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).ÖffnenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetSaveMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).SpeichernToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetExamplesMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).BeispieleToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetExample1MenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).Beispiel1ToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetExample2MenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).Beispiel2ToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetExample3MenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).Beispiel3ToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetEditorMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).EditorToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetDisplayOptionsMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).DarstellungOptionenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetWithMapMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).MitLandkarteToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetOptimizationMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).OptimierungToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetAmplLocalFileMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).AMPLDateilokalErzeugenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetAmplNeosFileMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).AMPLDateiNeosErzeugenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetOnlineOptimizeMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).OnlineOptimierenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetGamsFileMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).GAMSDateiErzeugenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetGamsResultMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).GAMSResultEinlesenToolStripMenuItem2 = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetPythonSeparator(target As Object, value As Object)
        DirectCast(target, MainForm4).PythonToolStripSeparator = DirectCast(value, ToolStripSeparator)
    End Sub

    Friend Shared Sub SetPythonModelMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).PythonModellToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetExitMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).EndeToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetOpenDialog(target As Object, value As Object)
        DirectCast(target, MainForm4).OpenFileDialog1 = DirectCast(value, OpenFileDialog)
    End Sub

    Friend Shared Sub SetLeftSizer(target As Object, value As Object)
        DirectCast(target, MainForm4).C1Sizer1 = DirectCast(value, C1.Win.C1Sizer.C1Sizer)
    End Sub

    Friend Shared Sub SetFlowControl(target As Object, value As Object)
        DirectCast(target, MainForm4).AddFlow1 = DirectCast(value, Lassalle.Flow.AddFlow)
    End Sub

    Friend Shared Sub SetLocationGrid(target As Object, value As Object)
        DirectCast(target, MainForm4).ergeb = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub SetSupplyGrid(target As Object, value As Object)
        DirectCast(target, MainForm4).glsys = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub SetDemandList(target As Object, value As Object)
        DirectCast(target, MainForm4).list2 = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub SetRightSizer(target As Object, value As Object)
        DirectCast(target, MainForm4).C1Sizer2 = DirectCast(value, C1.Win.C1Sizer.C1Sizer)
    End Sub

    Friend Shared Sub SetLayoutPanel(target As Object, value As Object)
        DirectCast(target, MainForm4).TableLayoutPanel1 = DirectCast(value, TableLayoutPanel)
    End Sub

    Friend Shared Sub SetNbBox(target As Object, value As Object)
        DirectCast(target, MainForm4).NBBox = DirectCast(value, TextBox)
    End Sub

    Friend Shared Sub SetLocationCountLabel(target As Object, value As Object)
        DirectCast(target, MainForm4).lblAnzahlStandorte = DirectCast(value, Label)
    End Sub

    Friend Shared Sub SetDemandCountLabel(target As Object, value As Object)
        DirectCast(target, MainForm4).lblAnzahlNachfrageorte = DirectCast(value, Label)
    End Sub

    Friend Shared Sub SetNaBox(target As Object, value As Object)
        DirectCast(target, MainForm4).NABox = DirectCast(value, TextBox)
    End Sub

    Friend Shared Sub SetActionButton(target As Object, value As Object)
        DirectCast(target, MainForm4).Button1 = DirectCast(value, Button)
    End Sub

    Friend Shared Sub SetGridContextMenu(target As Object, value As Object)
        DirectCast(target, MainForm4).FlexgridContextMenuStrip = DirectCast(value, ContextMenuStrip)
    End Sub

    Friend Shared Sub SetCopyMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).KopierenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetTexClipboardMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).TeXFormatInsClipboardToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetExcelSaveMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).ExcelDateiSpeichernToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetPrintMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).DruckenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetSecondContextMenu(target As Object, value As Object)
        DirectCast(target, MainForm4).AddflowContextMenuStrip = DirectCast(value, ContextMenuStrip)
    End Sub

    Friend Shared Sub SetSvgMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).afSVGToolStripMenuItem1 = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetImageSaveWmfMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).BildSpeichernImWMFFormatToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetImageCopyMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).BildKopierenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetImagePrintMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm4).BildDruckenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetSaveFileDialog(target As Object, value As Object)
        DirectCast(target, MainForm4).SaveFileDialog1 = DirectCast(value, SaveFileDialog)
    End Sub

    Friend Shared Function GetAddFlow(target As Object) As Lassalle.Flow.AddFlow
        Return DirectCast(target, MainForm4).AddFlow1
    End Function

    Friend Shared Function GetSupplyGrid(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, MainForm4).glsys
    End Function

    Friend Shared Function GetLocationGrid(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, MainForm4).ergeb
    End Function

    Friend Shared Function GetDemandList(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, MainForm4).list2
    End Function

    Friend Shared Function GetLayoutPanel(target As Object) As TableLayoutPanel
        Return DirectCast(target, MainForm4).TableLayoutPanel1
    End Function

    Friend Shared Function GetLeftSizer(target As Object) As C1.Win.C1Sizer.C1Sizer
        Return DirectCast(target, MainForm4).C1Sizer1
    End Function

    Friend Shared Function GetNbBox(target As Object) As TextBox
        Return DirectCast(target, MainForm4).NBBox
    End Function

    Friend Shared Function GetNaBox(target As Object) As TextBox
        Return DirectCast(target, MainForm4).NABox
    End Function

    Friend Shared Function GetActionButton(target As Object) As Button
        Return DirectCast(target, MainForm4).Button1
    End Function

    Friend Shared Function GetRightSizer(target As Object) As C1.Win.C1Sizer.C1Sizer
        Return DirectCast(target, MainForm4).C1Sizer2
    End Function

    Friend Shared Function GetMainMenu(target As Object) As MenuStrip
        Return DirectCast(target, MainForm4).MenuStrip1
    End Function

    Friend Shared Function GetLocationCountLabel(target As Object) As Label
        Return DirectCast(target, MainForm4).lblAnzahlStandorte
    End Function

    Friend Shared Function GetGridContextMenu(target As Object) As ContextMenuStrip
        Return DirectCast(target, MainForm4).FlexgridContextMenuStrip
    End Function

    Friend Shared Function GetDemandCountLabel(target As Object) As Label
        Return DirectCast(target, MainForm4).lblAnzahlNachfrageorte
    End Function

    Friend Shared Function GetSecondContextMenu(target As Object) As ContextMenuStrip
        Return DirectCast(target, MainForm4).AddflowContextMenuStrip
    End Function

    Friend Shared Function GetOptimizationMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).OptimierungToolStripMenuItem
    End Function

    Friend Shared Function GetFileMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).DateiToolStripMenuItem
    End Function

    Friend Shared Function GetExamplesMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).BeispieleToolStripMenuItem
    End Function

    Friend Shared Function GetDisplayOptionsMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).DarstellungOptionenToolStripMenuItem
    End Function

    Friend Shared Function GetTeXClipboardMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).TeXFormatInsClipboardToolStripMenuItem
    End Function

    Friend Shared Function GetSaveToolStripMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).SpeichernToolStripMenuItem
    End Function

    Friend Shared Function GetPythonModelMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).PythonModellToolStripMenuItem
    End Function

    Friend Shared Function GetPrintMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).DruckenToolStripMenuItem
    End Function

    Friend Shared Function GetOpenToolStripMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).ÖffnenToolStripMenuItem
    End Function

    Friend Shared Function GetOnlineOptimizeMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).OnlineOptimierenToolStripMenuItem
    End Function

    Friend Shared Function GetMapMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).MitLandkarteToolStripMenuItem
    End Function

    Friend Shared Function GetImageSaveWmfMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).BildSpeichernImWMFFormatToolStripMenuItem
    End Function

    Friend Shared Function GetImagePrintMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).BildDruckenToolStripMenuItem
    End Function

    Friend Shared Function GetImageCopyMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).BildKopierenToolStripMenuItem
    End Function

    Friend Shared Function GetGamsResultImportMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).GAMSResultEinlesenToolStripMenuItem2
    End Function

    Friend Shared Function GetGamsFileMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).GAMSDateiErzeugenToolStripMenuItem
    End Function

    Friend Shared Function GetExitMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).EndeToolStripMenuItem
    End Function

    Friend Shared Function GetExcelSaveMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).ExcelDateiSpeichernToolStripMenuItem
    End Function

    Friend Shared Function GetExample3MenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).Beispiel3ToolStripMenuItem
    End Function

    Friend Shared Function GetExample2MenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).Beispiel2ToolStripMenuItem
    End Function

    Friend Shared Function GetExample1MenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).Beispiel1ToolStripMenuItem
    End Function

    Friend Shared Function GetEditorMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).EditorToolStripMenuItem
    End Function

    Friend Shared Function GetCopyMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).KopierenToolStripMenuItem
    End Function

    Friend Shared Function GetAmplNeosFileMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).AMPLDateiNeosErzeugenToolStripMenuItem
    End Function

    Friend Shared Function GetAmplLocalFileMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).AMPLDateilokalErzeugenToolStripMenuItem
    End Function

    Friend Shared Function GetAfSvgMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm4).afSVGToolStripMenuItem1
    End Function

    Friend Shared Function GetPythonSeparator(target As Object) As ToolStripSeparator
        Return DirectCast(target, MainForm4).PythonToolStripSeparator
    End Function

    Friend Shared Function GetErrorProvider(target As Object) As ErrorProvider
        Return DirectCast(target, MainForm4).ErrorProvider1
    End Function

    Friend Shared Function GetOpenFileDialog(target As Object) As OpenFileDialog
        Return DirectCast(target, MainForm4).OpenFileDialog1
    End Function
    Friend Shared Function GetSaveFileDialog(target As Object) As SaveFileDialog
        Return DirectCast(target, MainForm4).SaveFileDialog1
    End Function

    Friend Shared Sub SetErrorProvider(target As Object, value As Object)
        DirectCast(target, MainForm4).ErrorProvider1 = DirectCast(value, ErrorProvider)
    End Sub

    ''' <summary>
    ''' Takes the network back from the network editor: the mirror of DatenUebergabe. Link weights
    ''' return into Slots, node quantities from Factors into Categories, and from there into the
    ''' supplies (first BaseOffset nodes) and demands (the ItemCount nodes after them).
    ''' </summary>
    Public Sub DatenUebernahme()
        Dim iZ, [iS] As Integer
        For iZ = 1 To UiDefaults.LinkCount
            UiDefaults.Slots(UiDefaults.LinkTable(iZ, 1), UiDefaults.LinkTable(iZ, 2)) = UiDefaults.LinkValues(iZ, 1)
        Next
        For iZ = 1 To UiDefaults.MaxIndex
            Categories(iZ) = UiDefaults.Factors(iZ)
        Next
        For iZ = 1 To BaseOffset
            ColumnValues(iZ) = Categories(iZ)
        Next
        For [iS] = 1 To ItemCount
            ColumnIndices([iS]) = Categories(BaseOffset + [iS])
        Next
    End Sub

    ''' <summary>
    ''' The view its handler (ReadRelatedClassComboToolStripMenuItem_Click) opens is not in the
    ''' tree, and no menu item of the form carries that handler.
    ''' </summary>
    Private Sub RelationView(form As Object)
    End Sub

    ' Line tests for the solver's output (RunExternalProcess, PythonModellerzeugenUndLoesen): the
    ' error marker the next check looks for, the line holding the error location that the code
    ' then rewrites, and the graph output that the parse after it looks for.
    Private Function StartsWithKeyOne(line As String) As Boolean
        Return line IsNot Nothing AndAlso line.Contains(ResolveLocalizedText(19218))
    End Function

    Private Function StartsWithKeyTwo(line As String) As Boolean
        Return line IsNot Nothing AndAlso line.Contains(ResolveLocalizedText(19254))
    End Function

    Private Function Auswerten(line As String) As Boolean
        Return line IsNot Nothing AndAlso line.Contains("digraph")
    End Function

    ' The form asks both its grids and its sizer's band grid for rows and columns.
    Friend Shared Function GetGridRows(target As Object) As Object
        Return target.Rows
    End Function

    Friend Shared Function GetGridColumns2(target As Object) As Object
        If TypeOf target Is C1.Win.C1Sizer.Grid Then
            Return DirectCast(target, C1.Win.C1Sizer.Grid).Columns
        End If
        Return target.Cols
    End Function

    Friend Shared Function GetColumnAt(cols As Object, index As Integer) As Object
        Return cols(index)
    End Function

    ' The diagram's user properties by name (the shared GetPropertyValue of another screen reads
    ' WMI objects).
    Friend Shared Function GetPropertyValue(properties As Object, name As Object) As Object
        Return DirectCast(properties, Lassalle.Flow.PropertyCollection)(CStr(name))
    End Function

    Friend Shared Function GetPropertyValue(prop As Object) As Object
        Return prop.Value
    End Function
End Class
End Namespace
