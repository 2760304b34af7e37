Namespace PMT
''' <summary>
''' Accessors of ABCLOT (capacitated lot sizing). The designer piece (PMT/ABCLOT.Layout.vb)
''' makes its controls through setters SetX(Me, …) with English names; the fields
''' (PMT/ABCLOT*.designer.vb) keep the German names, and the code reaches some controls under
''' further names (ResultsGrid, Costs, EastMenuItem…): each is written here once, over its field.
''' </summary>
Partial Public Class ABCLOT

#Region "Designer setters"
    Friend Shared Sub SetAmplFileNewCreateToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).AMPLDateiNeosErzeugenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetAmplLocalFileCreateToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).AMPLDateilokalErzeugenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetBeispiel1ToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).Beispiel1ToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetBeispiel2ToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).Beispiel2ToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetBeispiel3ToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).Beispiel3ToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetBeispieleToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).BeispieleToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetButton1(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).Button1 = DirectCast(value, Button)
    End Sub

    Friend Shared Sub SetC1Sizer1(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).C1Sizer1 = DirectCast(value, C1.Win.C1Sizer.C1Sizer)
    End Sub

    Friend Shared Sub SetC1Sizer2(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).C1Sizer2 = DirectCast(value, C1.Win.C1Sizer.C1Sizer)
    End Sub

    Friend Shared Sub SetContextMenuStrip1(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).ContextMenuStrip1 = DirectCast(value, ContextMenuStrip)
    End Sub

    Friend Shared Sub SetCostGrid(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).fgKosten = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub SetDateiToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).DateiToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetDirectionToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).RichtungToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetEastToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).OstenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetEditToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).BearbeitenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetEndToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).EndeToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetErrorProvider1(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).ErrorProvider1 = DirectCast(value, ErrorProvider)
    End Sub

    Friend Shared Sub SetExcelFileSaveToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).ExcelDateiSpeichernToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetFlexChart1(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).FlexChart1 = DirectCast(value, C1.Win.Chart.FlexChart)
    End Sub

    Friend Shared Sub SetGamsFileCreateToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).GAMSDateiErzeugenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetGamsResultReadToolStripMenuItem2(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).GAMSResultEinlesenToolStripMenuItem2 = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetKopierenToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).KopierenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetKriteriumToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).KriteriumToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetLblAnzahlPerioden(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).lblAnzahlPerioden = DirectCast(value, Label)
    End Sub

    Friend Shared Sub SetLblAnzahlProdukte(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).lblAnzahlProdukte = DirectCast(value, Label)
    End Sub

    Friend Shared Sub SetMenuStrip1(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).MenuStrip1 = DirectCast(value, MenuStrip)
    End Sub

    Friend Shared Sub SetNPbox(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).NPbox = DirectCast(value, TextBox)
    End Sub

    Friend Shared Sub SetNTBox(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).NTBox = DirectCast(value, TextBox)
    End Sub

    Friend Shared Sub SetOnlineOptimizeToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).OnlineOptimierenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetOpenToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).ÖffnenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetOplFileCreateToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).OPLDateiErzeugenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetOptimizeToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).OptimierungToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetProductGrid(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).glsys = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub SetPythonModelToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).PythonModellToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetPythonToolStripSeparator(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).PythonToolStripSeparator = DirectCast(value, ToolStripSeparator)
    End Sub

    Friend Shared Sub SetResultGrid(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).ergeb = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub SetSaveFileDialog1(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).SaveFileDialog1 = DirectCast(value, SaveFileDialog)
    End Sub

    Friend Shared Sub SetSilverMealKriteriumToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).SilverMealKriteriumToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetSouthToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).SüdenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetSpeichernToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).SpeichernToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetStatusStrip1(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).StatusStrip1 = DirectCast(value, StatusStrip)
    End Sub

    Friend Shared Sub SetStorageCostToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).LagerkostenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetTabControl1(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).TabControl1 = DirectCast(value, TabControl)
    End Sub

    Friend Shared Sub SetTabControl2(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).TabControl2 = DirectCast(value, TabControl)
    End Sub

    Friend Shared Sub SetTabPage1(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).TabPage1 = DirectCast(value, TabPage)
    End Sub

    Friend Shared Sub SetTabPage2(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).TabPage2 = DirectCast(value, TabPage)
    End Sub

    Friend Shared Sub SetTabPage3(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).TabPage3 = DirectCast(value, TabPage)
    End Sub

    Friend Shared Sub SetTabPage4(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).TabPage4 = DirectCast(value, TabPage)
    End Sub

    Friend Shared Sub SetTableLayoutPanel1(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).TableLayoutPanel1 = DirectCast(value, TableLayoutPanel)
    End Sub

    Friend Shared Sub SetTeXFormatInsClipboardToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).TeXFormatInsClipboardToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetToolStripStatusLabel1(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).ToolStripStatusLabel1 = DirectCast(value, ToolStripStatusLabel)
    End Sub

    Friend Shared Sub SetUnitCostToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ABCLOT).StückkostenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

#End Region

#Region "Getters"
    Friend Shared Function GetButton1(ByVal target As Object) As Object
        Return DirectCast(target, ABCLOT).Button1
    End Function

    Friend Shared Function GetCopyMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, ABCLOT).KopierenToolStripMenuItem
    End Function

    Friend Shared Function GetExcelExportMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, ABCLOT).ExcelDateiSpeichernToolStripMenuItem
    End Function

    Friend Shared Function GetImageCopyMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, ABCLOT).BildKopierenToolStripMenuItem
    End Function

    Friend Shared Function GetImagePrintMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, ABCLOT).BildDruckenToolStripMenuItem
    End Function

    Friend Shared Function GetImageSaveMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, ABCLOT).BildSpeichernToolStripMenuItem
    End Function

    Friend Shared Function GetNpBox(ByVal target As Object) As Object
        Return DirectCast(target, ABCLOT).NPbox
    End Function

    Friend Shared Function GetNtBox(ByVal target As Object) As Object
        Return DirectCast(target, ABCLOT).NTBox
    End Function

    Friend Shared Function GetOpenFileDialog(ByVal target As Object) As Object
        Return DirectCast(target, ABCLOT).OpenFileDialog1
    End Function

    Friend Shared Function GetPeriodCountLabel(ByVal target As Object) As Object
        Return DirectCast(target, ABCLOT).lblAnzahlPerioden
    End Function

    Friend Shared Function GetPrintMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, ABCLOT).DruckenToolStripMenuItem
    End Function

    Friend Shared Function GetProductCountLabel(ByVal target As Object) As Object
        Return DirectCast(target, ABCLOT).lblAnzahlProdukte
    End Function

    Friend Shared Function GetStatusLabel(ByVal target As Object) As Object
        Return DirectCast(target, ABCLOT).ToolStripStatusLabel1
    End Function

    Friend Shared Function GetTeXFormatClipboardMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, ABCLOT).TeXFormatInsClipboardToolStripMenuItem
    End Function

#End Region

#Region "Code names"
    Friend Property ResultsGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return ergeb
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            ergeb = value
        End Set
    End Property

    Friend Property ResultsField As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return ergeb
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            ergeb = value
        End Set
    End Property

    Friend Property Results As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return ergeb
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            ergeb = value
        End Set
    End Property

    Friend Property Costs As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return fgKosten
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            fgKosten = value
        End Set
    End Property

    Friend Property AmplLocalFileMenuItem As ToolStripMenuItem
        Get
            Return AMPLDateilokalErzeugenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            AMPLDateilokalErzeugenToolStripMenuItem = value
        End Set
    End Property

    Friend Property AmplNeosFileMenuItem As ToolStripMenuItem
        Get
            Return AMPLDateiNeosErzeugenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            AMPLDateiNeosErzeugenToolStripMenuItem = value
        End Set
    End Property

    Friend Property GamsFileMenuItem As ToolStripMenuItem
        Get
            Return GAMSDateiErzeugenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            GAMSDateiErzeugenToolStripMenuItem = value
        End Set
    End Property

    Friend Property GamsResultImportMenuItem As ToolStripMenuItem
        Get
            Return GAMSResultEinlesenToolStripMenuItem2
        End Get
        Set(value As ToolStripMenuItem)
            GAMSResultEinlesenToolStripMenuItem2 = value
        End Set
    End Property

    Friend Property OnlineOptimizeMenuItem As ToolStripMenuItem
        Get
            Return OnlineOptimierenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            OnlineOptimierenToolStripMenuItem = value
        End Set
    End Property

    Friend Property OplFileMenuItem As ToolStripMenuItem
        Get
            Return OPLDateiErzeugenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            OPLDateiErzeugenToolStripMenuItem = value
        End Set
    End Property

    Friend Property OptimizationMenuItem As ToolStripMenuItem
        Get
            Return OptimierungToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            OptimierungToolStripMenuItem = value
        End Set
    End Property

    Friend Property PythonModelMenuItem As ToolStripMenuItem
        Get
            Return PythonModellToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            PythonModellToolStripMenuItem = value
        End Set
    End Property

    Friend Property PythonSeparator As ToolStripSeparator
        Get
            Return PythonToolStripSeparator
        End Get
        Set(value As ToolStripSeparator)
            PythonToolStripSeparator = value
        End Set
    End Property

    Friend Property EastMenuItem As ToolStripMenuItem
        Get
            Return OstenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            OstenToolStripMenuItem = value
        End Set
    End Property

    Friend Property SouthMenuItem As ToolStripMenuItem
        Get
            Return SüdenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            SüdenToolStripMenuItem = value
        End Set
    End Property

    Friend Property UnitCostMenuItem As ToolStripMenuItem
        Get
            Return StückkostenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            StückkostenToolStripMenuItem = value
        End Set
    End Property

    Friend Property HoldingCostMenuItem As ToolStripMenuItem
        Get
            Return LagerkostenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            LagerkostenToolStripMenuItem = value
        End Set
    End Property

    Friend Property SilverMealCriteriaMenuItem As ToolStripMenuItem
        Get
            Return SilverMealKriteriumToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            SilverMealKriteriumToolStripMenuItem = value
        End Set
    End Property

    Friend Property StatusLabel As ToolStripStatusLabel
        Get
            Return ToolStripStatusLabel1
        End Get
        Set(value As ToolStripStatusLabel)
            ToolStripStatusLabel1 = value
        End Set
    End Property

#End Region


#Region "More code names and members"
    Friend Property SaveFileDialog As SaveFileDialog
        Get
            Return SaveFileDialog1
        End Get
        Set(value As SaveFileDialog)
            SaveFileDialog1 = value
        End Set
    End Property

    Friend Function DateiDialog() As SaveFileDialog
        Return SaveFileDialog1
    End Function

    Friend Shared Function GetSaveFileDialog(ByVal target As Object) As Object
        Return DirectCast(target, ABCLOT).SaveFileDialog1
    End Function

    Friend Function GetValidationProvider() As ErrorProvider
        Return ErrorProvider1
    End Function

    ''' <summary>Places and sizes the form as the program does (pomall.Zentrier).</summary>
    Private Sub InitializeView()
        PMT.pomall.Zentrier(Me)
    End Sub

    ''' <summary>
    ''' Orders the first count products by a key, smallest first (a stable insertion sort over
    ''' indexes 1 to count): the keys are sorted in place and the product numbers move with them.
    ''' The feasibility step shifts the cheapest products first: in the order of holding cost per
    ''' capacity unit (products already set up) and of setup cost (products that need a new setup).
    ''' </summary>
    Private Shared Sub SortAscending(ByVal count As Integer, ByVal keys() As Single, ByVal items() As Integer)
        Dim pos As Integer
        For idx As Integer = 2 To count
            Dim key As Single = keys(idx)
            Dim item As Integer = items(idx)
            For pos = idx - 1 To 1 Step -1
                If keys(pos) <= key Then Exit For
                keys(pos + 1) = keys(pos)
                items(pos + 1) = items(pos)
            Next
            keys(pos + 1) = key
            items(pos + 1) = item
        Next
    End Sub

    Private Shared Sub SortByThresholds(ByVal count As Integer, ByVal keys() As Single, ByVal items() As Integer)
        SortAscending(count, keys, items)
    End Sub

    Private Shared Sub SortByRatios(ByVal count As Integer, ByVal keys() As Single, ByVal items() As Integer)
        SortAscending(count, keys, items)
    End Sub

    ' A solver's result lines are found by the label they start with (pool strings of their own).
    Private Shared Function StartsWithLabel(ByVal line As String, ByVal label As String) As Boolean
        Return line IsNot Nothing AndAlso line.StartsWith(label)
    End Function

    Private Shared Function StartsWithFirstLabel(ByVal line As String) As Boolean
        Return StartsWithLabel(line, Localization.SharedState.SolverFirstLabel)
    End Function

    Private Shared Function StartsWithSecondLabel(ByVal line As String) As Boolean
        Return StartsWithLabel(line, Localization.SharedState.SolverSecondLabel)
    End Function

    Private Shared Function StartsWithThirdLabel(ByVal line As String) As Boolean
        Return StartsWithLabel(line, Localization.SharedState.SolverThirdLabel)
    End Function

    Private Shared Function StartsWithFourthLabel(ByVal line As String) As Boolean
        Return StartsWithLabel(line, Localization.SharedState.SolverFourthLabel)
    End Function

    Private Shared Function StartsWithFifthLabel(ByVal line As String) As Boolean
        Return StartsWithLabel(line, Localization.SharedState.SolverFifthLabel)
    End Function

    Private Shared Function StartsWithSixthLabel(ByVal line As String) As Boolean
        Return StartsWithLabel(line, Localization.SharedState.SolverSixthLabel)
    End Function
#End Region

    ' pomall's ReplaceText takes six arguments and hides the helpers' three-argument one here.
    Friend Shared Function ReplaceText(ByVal text As Object, ByVal find As Object, ByVal replacement As Object) As Object
        Return Replace(CStr(text), CStr(find), CStr(replacement))
    End Function

    ' Here the count setters size the table layout panel, not a grid's columns.
    Friend Shared Sub SetColumnCount2(ByVal target As Object, ByVal count As Integer)
        DirectCast(target, TableLayoutPanel).ColumnCount = count
    End Sub

    Friend Shared Sub SetRowCount2(ByVal target As Object, ByVal count As Integer)
        DirectCast(target, TableLayoutPanel).RowCount = count
    End Sub
End Class
End Namespace
