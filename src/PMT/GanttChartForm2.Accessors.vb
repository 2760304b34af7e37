Namespace PMT
''' <summary>
''' Accessors of GanttChartForm2 (PLSP). The designer piece makes the controls through
''' setters SetX(Me, …) into the fields of PMT/GanttChartForm2.vb (_mainMenuStrip, _demandGrid…);
''' the code reaches them through getters GetX(Me) and, in places, through the German field list
''' of the other designer pieces, which JoinDesignerNames points at the same controls.
''' </summary>
Partial Public Class GanttChartForm2

    Private Sub JoinDesignerNames()
        MenuStrip1 = _mainMenuStrip
        BeispieleToolStripMenuItem = _beispielMenuItem2
        Beispiel1ToolStripMenuItem = _beispiel1MenuItem
        Beispiel2ToolStripMenuItem = _beispiel2MenuItem
        Beispiel3ToolStripMenuItem = _beispiel3MenuItem
        BearbeitenToolStripMenuItem = _bearbeitenMenuItem
        OptimierungToolStripMenuItem = _optimierungMenuItem
        EndeToolStripMenuItem = _endeMenuItem
        ErrorProvider1 = _errorProvider
        SaveFileDialog1 = _saveFileDialog
        ContextMenuStrip1 = _contextMenuStrip
        KopierenToolStripMenuItem = _copyMenuItem
        TeXFormatInsClipboardToolStripMenuItem = _texClipboardMenuItem
        ExcelDateiSpeichernToolStripMenuItem = _excelSaveMenuItem
        DruckenToolStripMenuItem = _druckenMenuItem
        C1Sizer1 = _leftSizer
        C1Sizer2 = _rightSizer
        TableLayoutPanel1 = _layoutPanel
        NPbox = _npTextBox
        Label1 = _firstLabel
        Beispiel4ToolStripMenuItem = _beispielMenuItem
        TabControl1 = _mainTabControl
        TabPage1 = _firstTabPage
        TabPage2 = _secondTabPage
        lblAnzahlProdukte = _itemCountLabel
        gammabox = _gammaTextBox
        epsilonbox = _epsilonTextBox
        Label4 = _fourthLabel
        ContextMenuStrip4 = _contextMenuFour
        GanttChartSpeichernToolStripMenuItem = _ganttSaveMenuItem
        GanttChartkopierenToolStripMenuItem = _ganttCopyMenuItem
        GanttChartdruckenToolStripMenuItem = _ganttPrintMenuItem
        ToolStripMenuItem1 = _menuSeparator
        ZeichenVergrößernToolStripMenuItem = _zoomInMenuItem
        ZeichenVerkleinernToolStripMenuItem = _zoomOutMenuItem
        DateiToolStripMenuItem = _fileMenuItem
        SpeichernToolStripMenuItem = _saveMenuItem
        OpenFileDialog1 = _openFileDialog
        PomGantt1 = _ganttChart
        ergeb = _resultGrid
        AMPLDateilokalErzeugenToolStripMenuItem = _amplLocalMenuItem
        AMPLDateiNeosErzeugenToolStripMenuItem = _amplNeosMenuItem
        OnlineOptimierenToolStripMenuItem = _onlineOptimizeMenuItem
        PythonToolStripSeparator = _pythonSeparator
        PythonModellToolStripMenuItem = _pythonModelMenuItem
        TabControl2 = _secondaryTabControl
        tabNachfrage = _demandTabPage
        glsys = _demandGrid
        tabKosten = _costTabPage
        fgKosten = _costGrid
        OptionenToolStripMenuItem2 = _optionsMenuItem
        ProtokollToolStripMenuItem = _protocolMenuItem
        ManuelleProduktauswahlToolStripMenuItem = _manualProductSelectMenuItem
    End Sub

#Region "Setters and getters"
    Friend Shared Sub SetMainMenuStrip(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._mainMenuStrip = DirectCast(value, MenuStrip)
    End Sub

    Friend Shared Function GetMainMenuStrip(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._mainMenuStrip
    End Function

    Friend Shared Sub SetMenuStrip(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._mainMenuStrip = DirectCast(value, MenuStrip)
    End Sub

    Friend Shared Function GetMenuStrip(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._mainMenuStrip
    End Function

    Friend Shared Sub SetFileMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._fileMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetFileMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._fileMenuItem
    End Function

    Friend Shared Sub SetOpenMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._openMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetOpenMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._openMenuItem
    End Function

    Friend Shared Sub SetSaveMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._saveMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetSaveMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._saveMenuItem
    End Function

    Friend Shared Sub SetOpenSolutionMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._openWithSolutionMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetOpenWithSolutionMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._openWithSolutionMenuItem
    End Function

    Friend Shared Sub SetExamplesMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._beispielMenuItem2 = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetExamplesMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._beispielMenuItem2
    End Function

    Friend Shared Sub SetExample1MenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._beispiel1MenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetExample1MenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._beispiel1MenuItem
    End Function

    Friend Shared Sub SetExample2MenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._beispiel2MenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetExample2MenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._beispiel2MenuItem
    End Function

    Friend Shared Sub SetExample3MenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._beispiel3MenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetExample3MenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._beispiel3MenuItem
    End Function

    Friend Shared Sub SetExample4MenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._beispielMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetExample4MenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._beispielMenuItem
    End Function

    Friend Shared Sub SetEditMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._bearbeitenMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetEditMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._bearbeitenMenuItem
    End Function

    Friend Shared Sub SetOptionsMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._optionsMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetOptionsMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._optionsMenuItem
    End Function

    Friend Shared Sub SetLogMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._protocolMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetLogMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._protocolMenuItem
    End Function

    Friend Shared Sub SetManualSelectionMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._manualProductSelectMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetManualSelectionMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._manualProductSelectMenuItem
    End Function

    Friend Shared Sub SetOptimizationMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._optimierungMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetOptimizationMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._optimierungMenuItem
    End Function

    Friend Shared Sub SetCreateLocalAmplFileMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._amplLocalMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetAmplLocalFileMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._amplLocalMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetAmplLocalFileMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._amplLocalMenuItem
    End Function

    Friend Shared Sub SetCreateNeosAmplFileMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._amplNeosMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetAmplNeosFileMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._amplNeosMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetAmplNeosFileMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._amplNeosMenuItem
    End Function

    Friend Shared Sub SetOptimizeOnlineMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._onlineOptimizeMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetOnlineOptimizeMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._onlineOptimizeMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetOnlineOptimizeMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._onlineOptimizeMenuItem
    End Function

    Friend Shared Sub SetCreateGamsFileMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._createGamsFileMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetGamsFileMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._createGamsFileMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetGamsFileMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._createGamsFileMenuItem
    End Function

    Friend Shared Sub SetReadGamsResultMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._gamsResultMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetGamsResultImportMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._gamsResultMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetGamsResultImportMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._gamsResultMenuItem
    End Function

    Friend Shared Sub SetPythonSeparator(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._pythonSeparator = DirectCast(value, ToolStripSeparator)
    End Sub

    Friend Shared Function GetPythonSeparator(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._pythonSeparator
    End Function

    Friend Shared Sub SetPythonModelMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._pythonModelMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetPythonModelMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._pythonModelMenuItem
    End Function

    Friend Shared Sub SetExitMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._endeMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetExitMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._endeMenuItem
    End Function

    Friend Shared Sub SetErrorProvider(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._errorProvider = DirectCast(value, ErrorProvider)
    End Sub

    Friend Shared Function GetErrorProvider(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._errorProvider
    End Function

    Friend Shared Sub SetSaveFileDialog(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._saveFileDialog = DirectCast(value, SaveFileDialog)
    End Sub

    Friend Shared Function GetSaveFileDialog(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._saveFileDialog
    End Function

    Friend Shared Sub SetContextMenuStrip(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._contextMenuStrip = DirectCast(value, ContextMenuStrip)
    End Sub

    Friend Shared Function GetContextMenuStrip(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._contextMenuStrip
    End Function

    Friend Shared Function GetContextMenuStripOne(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._contextMenuStrip
    End Function

    Friend Shared Sub SetKopierenMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._copyMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetKopierenMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._copyMenuItem
    End Function

    Friend Shared Sub SetTexFormatClipboardMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._texClipboardMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetTexFormatClipboardMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._texClipboardMenuItem
    End Function

    Friend Shared Sub SetExcelSaveMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._excelSaveMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetExcelSaveMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._excelSaveMenuItem
    End Function

    Friend Shared Sub SetPrintMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._druckenMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetPrintMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._druckenMenuItem
    End Function

    Friend Shared Sub SetPrimarySizer(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._leftSizer = DirectCast(value, C1.Win.C1Sizer.C1Sizer)
    End Sub

    Friend Shared Function GetPrimarySizer(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._leftSizer
    End Function

    Friend Shared Sub SetSecondarySizer(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._rightSizer = DirectCast(value, C1.Win.C1Sizer.C1Sizer)
    End Sub

    Friend Shared Function GetSecondarySizer(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._rightSizer
    End Function

    Friend Shared Sub SetSecondTabControl(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._secondaryTabControl = DirectCast(value, TabControl)
    End Sub

    Friend Shared Function GetSecondTabControl(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._secondaryTabControl
    End Function

    Friend Shared Sub SetDemandTabPage(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._demandTabPage = DirectCast(value, TabPage)
    End Sub

    Friend Shared Function GetDemandTabPage(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._demandTabPage
    End Function

    Friend Shared Sub SetSystemGrid(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._demandGrid = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Function GetSystemGrid(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._demandGrid
    End Function

    Friend Shared Sub SetCostTabPage(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._costTabPage = DirectCast(value, TabPage)
    End Sub

    Friend Shared Function GetCostTabPage(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._costTabPage
    End Function

    Friend Shared Sub SetCostGrid(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._costGrid = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Function GetCostGrid(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._costGrid
    End Function

    Friend Shared Sub SetFirstTabControl(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._mainTabControl = DirectCast(value, TabControl)
    End Sub

    Friend Shared Function GetFirstTabControl(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._mainTabControl
    End Function

    Friend Shared Sub SetFirstTabPage(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._firstTabPage = DirectCast(value, TabPage)
    End Sub

    Friend Shared Function GetFirstTabPage(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._firstTabPage
    End Function

    Friend Shared Sub SetResultGrid(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._resultGrid = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Function GetResultGrid(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._resultGrid
    End Function

    Friend Shared Sub SetSecondTabPage(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._secondTabPage = DirectCast(value, TabPage)
    End Sub

    Friend Shared Function GetSecondTabPage(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._secondTabPage
    End Function

    Friend Shared Sub SetGanttChart(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._ganttChart = DirectCast(value, POMGantt)
    End Sub

    ' GetGanttChart reads a Gantt settings object's chart part (the form's chart is GetGanttControl).
    Friend Shared Function GetGanttChart(ByVal properties As Object) As Object
        Return DirectCast(properties, GanttProperties).Chart
    End Function

    Friend Shared Function GetGanttControl(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._ganttChart
    End Function

    Friend Shared Sub SetMainTableLayout(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._layoutPanel = DirectCast(value, TableLayoutPanel)
    End Sub

    Friend Shared Function GetMainTableLayout(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._layoutPanel
    End Function

    Friend Shared Sub SetProductCountLabel(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._itemCountLabel = DirectCast(value, Label)
    End Sub

    Friend Shared Function GetProductCountLabel(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._itemCountLabel
    End Function

    Friend Shared Sub SetNtTextBox(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2).NTBox = DirectCast(value, TextBox)
    End Sub

    Friend Shared Sub SetNtBox(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2).NTBox = DirectCast(value, TextBox)
    End Sub

    Friend Shared Function GetNtBox(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2).NTBox
    End Function

    Friend Shared Sub SetLabelOne(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._firstLabel = DirectCast(value, Label)
    End Sub

    Friend Shared Function GetFirstLabel(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._firstLabel
    End Function

    Friend Shared Sub SetLabelTwo(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2).Label2 = DirectCast(value, Label)
    End Sub

    Friend Shared Sub SetSecondLabel(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2).Label2 = DirectCast(value, Label)
    End Sub

    Friend Shared Function GetSecondLabel(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2).Label2
    End Function

    Friend Shared Sub SetGammaTextBox(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._gammaTextBox = DirectCast(value, TextBox)
    End Sub

    Friend Shared Function GetGammaBox(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._gammaTextBox
    End Function

    Friend Shared Sub SetEpsilonTextBox(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._epsilonTextBox = DirectCast(value, TextBox)
    End Sub

    Friend Shared Function GetEpsilonBox(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._epsilonTextBox
    End Function

    Friend Shared Sub SetDeltaTextBox(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2).deltabox = DirectCast(value, TextBox)
    End Sub

    Friend Shared Function GetDeltaBox(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2).deltabox
    End Function

    Friend Shared Sub SetLabelFour(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._fourthLabel = DirectCast(value, Label)
    End Sub

    Friend Shared Function GetFourthLabel(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._fourthLabel
    End Function

    Friend Shared Sub SetLabelFive(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2).Label5 = DirectCast(value, Label)
    End Sub

    Friend Shared Function GetFifthLabel(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2).Label5
    End Function

    Friend Shared Sub SetNpTextBox(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._npTextBox = DirectCast(value, TextBox)
    End Sub

    Friend Shared Function GetNpTextBox(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._npTextBox
    End Function

    Friend Shared Sub SetNpBox(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._npTextBox = DirectCast(value, TextBox)
    End Sub

    Friend Shared Function GetNpBox(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._npTextBox
    End Function

    Friend Shared Sub SetContextMenuStripFour(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._contextMenuFour = DirectCast(value, ContextMenuStrip)
    End Sub

    Friend Shared Function GetContextMenuStripFour(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._contextMenuFour
    End Function

    Friend Shared Sub SetGanttSaveSvgMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._ganttSaveSvgMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetGanttSaveSvgMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._ganttSaveSvgMenuItem
    End Function

    Friend Shared Function GetSaveGanttSvgMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._ganttSaveSvgMenuItem
    End Function

    Friend Shared Sub SetGanttSaveMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._ganttSaveMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetGanttSaveMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._ganttSaveMenuItem
    End Function

    Friend Shared Function GetSaveGanttMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._ganttSaveMenuItem
    End Function

    Friend Shared Sub SetGanttCopyMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._ganttCopyMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetGanttCopyMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._ganttCopyMenuItem
    End Function

    Friend Shared Function GetCopyGanttMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._ganttCopyMenuItem
    End Function

    Friend Shared Sub SetGanttPrintMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._ganttPrintMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetGanttPrintMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._ganttPrintMenuItem
    End Function

    Friend Shared Function GetPrintGanttMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._ganttPrintMenuItem
    End Function

    Friend Shared Sub SetToolStripSeparatorOne(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._menuSeparator = DirectCast(value, ToolStripSeparator)
    End Sub

    Friend Shared Function GetMenuSeparator(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._menuSeparator
    End Function

    Friend Shared Sub SetZoomInMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._zoomInMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetZoomInMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._zoomInMenuItem
    End Function

    Friend Shared Sub SetZoomOutMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._zoomOutMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Function GetZoomOutMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._zoomOutMenuItem
    End Function

    Friend Shared Sub SetOpenFileDialog(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._openFileDialog = DirectCast(value, OpenFileDialog)
    End Sub

    Friend Shared Function GetOpenFileDialog(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._openFileDialog
    End Function

    Friend Shared Sub SetStatusStrip(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._statusStrip = DirectCast(value, StatusStrip)
    End Sub

    Friend Shared Function GetStatusStrip(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._statusStrip
    End Function

    Friend Shared Sub SetStatusLabel(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GanttChartForm2)._statusLabel = DirectCast(value, ToolStripStatusLabel)
    End Sub

    Friend Shared Function GetStatusLabel(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._statusLabel
    End Function

#End Region


#Region "Fields and names no piece declares"
    ' Options of the model export and of reading a solver's result (set by their menus).
    Private _promptForLimits As Boolean
    Private _includeFixedForParent As Boolean
    Private _canOpenWithSolution As Boolean

    Friend ReadOnly Property Grid As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return _resultGrid
        End Get
    End Property

    Friend ReadOnly Property fgErgebnis As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return _resultGrid
        End Get
    End Property

    Friend ReadOnly Property FlexTitleLater As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return _demandGrid
        End Get
    End Property

    Friend ReadOnly Property FlexBudget As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return _resultGrid
        End Get
    End Property

    Friend ReadOnly Property PythonModelToolStripMenuItem As ToolStripMenuItem
        Get
            Return _pythonModelMenuItem
        End Get
    End Property

    Friend ReadOnly Property OnlineOptimizeToolStripMenuItem As ToolStripMenuItem
        Get
            Return _onlineOptimizeMenuItem
        End Get
    End Property

    Friend ReadOnly Property GamsResultImportToolStripMenuItem As ToolStripMenuItem
        Get
            Return _gamsResultMenuItem
        End Get
    End Property

    Friend ReadOnly Property GamsFileToolStripMenuItem As ToolStripMenuItem
        Get
            Return _createGamsFileMenuItem
        End Get
    End Property

    Friend ReadOnly Property AmplNeosFileToolStripMenuItem As ToolStripMenuItem
        Get
            Return _amplNeosMenuItem
        End Get
    End Property

    Friend ReadOnly Property AmplLocalFileToolStripMenuItem As ToolStripMenuItem
        Get
            Return _amplLocalMenuItem
        End Get
    End Property

    Friend ReadOnly Property OptimizationToolStripMenuItem As ToolStripMenuItem
        Get
            Return _optimierungMenuItem
        End Get
    End Property

    Friend Shared Function GetModelSaveDialog(ByVal target As Object) As Object
        Return DirectCast(target, GanttChartForm2)._saveFileDialog
    End Function

    Friend Shared Function GetErrorProviderControl(ByVal target As Object) As ErrorProvider
        Return DirectCast(target, GanttChartForm2)._errorProvider
    End Function

    Private Shared Function t(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    ''' <summary>Finds the solver's line with the first dual bound (the line the caller strips).</summary>
    Private NotInheritable Class PrefixChecks
        Friend Shared ReadOnly Instance As New PrefixChecks()

        Friend Function MatchesPrefixThree(ByVal line As String) As Boolean
            Return line IsNot Nothing AndAlso line.StartsWith("First LP dual bound:")
        End Function

        ' Finds the line that starts the solver's value listing (a pool string).
        Friend Function MatchesPrefixFour(ByVal line As String) As Boolean
            Return line IsNot Nothing AndAlso line.StartsWith(Localization.SharedState.SolverFourthLabel)
        End Function
    End Class
#End Region

    ' In this screen the pieces pass their tables, not grids.
    Friend Shared Sub SetCellValue(ByVal table As Object, ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
        table(row, col) = value
    End Sub

    ' Here the rows asked for are the sizer grid's bands.
    Friend Shared Function GetGridRows2(ByVal sizerGrid As Object) As Object
        Return sizerGrid.Rows
    End Function

    ' Here the pieces join numbers to texts too: each part is read as text.
    Friend Shared Function ConcatThreeStrings(ByVal first As Object, ByVal second As Object, ByVal third As Object) As Object
        Return CStr(first) & CStr(second) & CStr(third)
    End Function
End Class
End Namespace
