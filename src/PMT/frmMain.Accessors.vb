Namespace PMT
Partial Public Class frmMain

    ' The pieces name the one selection/edit state field differently; all names mean _currentState.
    Private Property _state As States
        Get
            Return _currentState
        End Get
        Set(value As States)
            _currentState = value
        End Set
    End Property

    Private Property currentState As States
        Get
            Return _currentState
        End Get
        Set(value As States)
            _currentState = value
        End Set
    End Property

    Private Property _selectionState As States
        Get
            Return _currentState
        End Get
        Set(value As States)
            _currentState = value
        End Set
    End Property

    Private Property state As States
        Get
            Return _currentState
        End Get
        Set(value As States)
            _currentState = value
        End Set
    End Property

    Private Property staten As States
        Get
            Return _currentState
        End Get
        Set(value As States)
            _currentState = value
        End Set
    End Property

    Private Property mState As States
        Get
            Return _currentState
        End Get
        Set(value As States)
            _currentState = value
        End Set
    End Property

    Private Property Status As States
        Get
            Return _currentState
        End Get
        Set(value As States)
            _currentState = value
        End Set
    End Property


    ' Other pieces name the same designer controls differently; each alias reads and sets the
    ' designer's WithEvents field.
    Friend Property HScrollBar1 As HScrollBar
        Get
            Return scrlHorizontal
        End Get
        Set(value As HScrollBar)
            scrlHorizontal = value
        End Set
    End Property

    Friend Property HorizontalScrollBar As HScrollBar
        Get
            Return scrlHorizontal
        End Get
        Set(value As HScrollBar)
            scrlHorizontal = value
        End Set
    End Property

    Friend Property VScrollBar1 As VScrollBar
        Get
            Return scrlVertical
        End Get
        Set(value As VScrollBar)
            scrlVertical = value
        End Set
    End Property

    Friend Property VerticalScrollBar As VScrollBar
        Get
            Return scrlVertical
        End Get
        Set(value As VScrollBar)
            scrlVertical = value
        End Set
    End Property

    Friend Property SystemPictureBox As PictureBox
        Get
            Return pbADSystem
        End Get
        Set(value As PictureBox)
            pbADSystem = value
        End Set
    End Property

    Friend Property _pb_System As PictureBox
        Get
            Return pbADSystem
        End Get
        Set(value As PictureBox)
            pbADSystem = value
        End Set
    End Property

    Friend Property picSystem As PictureBox
        Get
            Return pbADSystem
        End Get
        Set(value As PictureBox)
            pbADSystem = value
        End Set
    End Property

    Friend Property Graphic As PictureBox
        Get
            Return pbADSystem
        End Get
        Set(value As PictureBox)
            pbADSystem = value
        End Set
    End Property

    Friend Property panZone As PictureBox
        Get
            Return pbADSystem
        End Get
        Set(value As PictureBox)
            pbADSystem = value
        End Set
    End Property

    Friend Property ZoomComboBox As ToolStripComboBox
        Get
            Return comboZoom
        End Get
        Set(value As ToolStripComboBox)
            comboZoom = value
        End Set
    End Property

    Friend Property ShowGridMenuItem As ToolStripMenuItem
        Get
            Return mnuShowGrid
        End Get
        Set(value As ToolStripMenuItem)
            mnuShowGrid = value
        End Set
    End Property

    Friend Property SnapToGridMenuItem As ToolStripMenuItem
        Get
            Return mnuSnapToGrid
        End Get
        Set(value As ToolStripMenuItem)
            mnuSnapToGrid = value
        End Set
    End Property

    Friend Property AntialiasingMenuItem As ToolStripMenuItem
        Get
            Return mnuAntialiasing
        End Get
        Set(value As ToolStripMenuItem)
            mnuAntialiasing = value
        End Set
    End Property

    Friend Property GlassEffectMenuItem As ToolStripMenuItem
        Get
            Return mnuGlassEffect
        End Get
        Set(value As ToolStripMenuItem)
            mnuGlassEffect = value
        End Set
    End Property

    Friend Property ShowCaptionsMenuItem As ToolStripMenuItem
        Get
            Return mnuShowCaptions
        End Get
        Set(value As ToolStripMenuItem)
            mnuShowCaptions = value
        End Set
    End Property

    Friend Property VisualAlignmentHelpMenuItem As ToolStripMenuItem
        Get
            Return mnuVisualAlignmentHelp
        End Get
        Set(value As ToolStripMenuItem)
            mnuVisualAlignmentHelp = value
        End Set
    End Property

    Friend Property _pnl_StationProperties As Panel
        Get
            Return pnlStationProperties
        End Get
        Set(value As Panel)
            pnlStationProperties = value
        End Set
    End Property

    Friend Property txtName As TextBox
        Get
            Return txtStationPropertiesName
        End Get
        Set(value As TextBox)
            txtStationPropertiesName = value
        End Set
    End Property

    Friend Property _tb_Name As TextBox
        Get
            Return txtStationPropertiesName
        End Get
        Set(value As TextBox)
            txtStationPropertiesName = value
        End Set
    End Property

    Friend Property tboxName As TextBox
        Get
            Return txtStationPropertiesName
        End Get
        Set(value As TextBox)
            txtStationPropertiesName = value
        End Set
    End Property

    Friend Property txtServiceRate As TextBox
        Get
            Return txtStationPropertiesServiceRate
        End Get
        Set(value As TextBox)
            txtStationPropertiesServiceRate = value
        End Set
    End Property

    Friend Property _tb_setupTR As TextBox
        Get
            Return txtStationPropertiesServiceRate
        End Get
        Set(value As TextBox)
            txtStationPropertiesServiceRate = value
        End Set
    End Property

    Friend Property tboxServiceRate As TextBox
        Get
            Return txtStationPropertiesServiceRate
        End Get
        Set(value As TextBox)
            txtStationPropertiesServiceRate = value
        End Set
    End Property

    Friend Property txtVariation As TextBox
        Get
            Return txtStationPropertiesCoefficientOfVariation
        End Get
        Set(value As TextBox)
            txtStationPropertiesCoefficientOfVariation = value
        End Set
    End Property

    Friend Property _tb_cv As TextBox
        Get
            Return txtStationPropertiesCoefficientOfVariation
        End Get
        Set(value As TextBox)
            txtStationPropertiesCoefficientOfVariation = value
        End Set
    End Property

    Friend Property tboxVariation As TextBox
        Get
            Return txtStationPropertiesCoefficientOfVariation
        End Get
        Set(value As TextBox)
            txtStationPropertiesCoefficientOfVariation = value
        End Set
    End Property

    Friend Property txtMttf As TextBox
        Get
            Return txtStationPropertiesMTTF
        End Get
        Set(value As TextBox)
            txtStationPropertiesMTTF = value
        End Set
    End Property

    Friend Property _tb_mttf As TextBox
        Get
            Return txtStationPropertiesMTTF
        End Get
        Set(value As TextBox)
            txtStationPropertiesMTTF = value
        End Set
    End Property

    Friend Property tboxMttf As TextBox
        Get
            Return txtStationPropertiesMTTF
        End Get
        Set(value As TextBox)
            txtStationPropertiesMTTF = value
        End Set
    End Property

    Friend Property txtMttr As TextBox
        Get
            Return txtStationPropertiesMTTR
        End Get
        Set(value As TextBox)
            txtStationPropertiesMTTR = value
        End Set
    End Property

    Friend Property _tb_mttr As TextBox
        Get
            Return txtStationPropertiesMTTR
        End Get
        Set(value As TextBox)
            txtStationPropertiesMTTR = value
        End Set
    End Property

    Friend Property tboxMttr As TextBox
        Get
            Return txtStationPropertiesMTTR
        End Get
        Set(value As TextBox)
            txtStationPropertiesMTTR = value
        End Set
    End Property

    Friend Property txtRepairTimeVariation As TextBox
        Get
            Return txtStationPropertiesCoefficientOfVariationOfRepairTime
        End Get
        Set(value As TextBox)
            txtStationPropertiesCoefficientOfVariationOfRepairTime = value
        End Set
    End Property

    Friend Property _tb_cvTR As TextBox
        Get
            Return txtStationPropertiesCoefficientOfVariationOfRepairTime
        End Get
        Set(value As TextBox)
            txtStationPropertiesCoefficientOfVariationOfRepairTime = value
        End Set
    End Property

    Friend Property tboxRepairTimeVariation As TextBox
        Get
            Return txtStationPropertiesCoefficientOfVariationOfRepairTime
        End Get
        Set(value As TextBox)
            txtStationPropertiesCoefficientOfVariationOfRepairTime = value
        End Set
    End Property

    Friend Property txtDefectQuota As TextBox
        Get
            Return txtStationPropertiesDefectQuota
        End Get
        Set(value As TextBox)
            txtStationPropertiesDefectQuota = value
        End Set
    End Property

    Friend Property _tb_DefectQuota As TextBox
        Get
            Return txtStationPropertiesDefectQuota
        End Get
        Set(value As TextBox)
            txtStationPropertiesDefectQuota = value
        End Set
    End Property

    Friend Property tboxDefectQuota As TextBox
        Get
            Return txtStationPropertiesDefectQuota
        End Get
        Set(value As TextBox)
            txtStationPropertiesDefectQuota = value
        End Set
    End Property

    Friend Property txtBufferSpaces As TextBox
        Get
            Return txtBufferPropertiesBufferSpaces
        End Get
        Set(value As TextBox)
            txtBufferPropertiesBufferSpaces = value
        End Set
    End Property

    Friend Property tboxBufferSpaces As TextBox
        Get
            Return txtBufferPropertiesBufferSpaces
        End Get
        Set(value As TextBox)
            txtBufferPropertiesBufferSpaces = value
        End Set
    End Property

    Friend Property chkAvailability As CheckBox
        Get
            Return chkStationPropertiesAvailability
        End Get
        Set(value As CheckBox)
            chkStationPropertiesAvailability = value
        End Set
    End Property

    Friend Property _cb_Availability As CheckBox
        Get
            Return chkStationPropertiesAvailability
        End Get
        Set(value As CheckBox)
            chkStationPropertiesAvailability = value
        End Set
    End Property

    Friend Property chkControlStation As CheckBox
        Get
            Return chkStationPropertiesControlStation
        End Get
        Set(value As CheckBox)
            chkStationPropertiesControlStation = value
        End Set
    End Property

    Friend Property CheckBox66 As CheckBox
        Get
            Return chkStationPropertiesControlStation
        End Get
        Set(value As CheckBox)
            chkStationPropertiesControlStation = value
        End Set
    End Property

    Friend Property dlgSave As SaveFileDialog
        Get
            Return dlgSaveAs
        End Get
        Set(value As SaveFileDialog)
            dlgSaveAs = value
        End Set
    End Property

    Friend Property txtCommand As ToolStripStatusLabel
        Get
            Return statusText
        End Get
        Set(value As ToolStripStatusLabel)
            statusText = value
        End Set
    End Property

    Friend Property Zoom25MenuItem As ToolStripMenuItem
        Get
            Return mnuZoom25
        End Get
        Set(value As ToolStripMenuItem)
            mnuZoom25 = value
        End Set
    End Property

    Friend Property Zoom50MenuItem As ToolStripMenuItem
        Get
            Return mnuZoom50
        End Get
        Set(value As ToolStripMenuItem)
            mnuZoom50 = value
        End Set
    End Property

    Friend Property Zoom75MenuItem As ToolStripMenuItem
        Get
            Return mnuZoom75
        End Get
        Set(value As ToolStripMenuItem)
            mnuZoom75 = value
        End Set
    End Property

    Friend Property Zoom100MenuItem As ToolStripMenuItem
        Get
            Return mnuZoom100
        End Get
        Set(value As ToolStripMenuItem)
            mnuZoom100 = value
        End Set
    End Property

    Friend Property Zoom125MenuItem As ToolStripMenuItem
        Get
            Return mnuZoom125
        End Get
        Set(value As ToolStripMenuItem)
            mnuZoom125 = value
        End Set
    End Property

    Friend Property Zoom150MenuItem As ToolStripMenuItem
        Get
            Return mnuZoom150
        End Get
        Set(value As ToolStripMenuItem)
            mnuZoom150 = value
        End Set
    End Property

    Friend Property Zoom200MenuItem As ToolStripMenuItem
        Get
            Return mnuZoom200
        End Get
        Set(value As ToolStripMenuItem)
            mnuZoom200 = value
        End Set
    End Property

    Friend Property Zoom400MenuItem As ToolStripMenuItem
        Get
            Return mnuZoom400
        End Get
        Set(value As ToolStripMenuItem)
            mnuZoom400 = value
        End Set
    End Property

    Friend Property Decimals0MenuItem As ToolStripMenuItem
        Get
            Return mnuAmountOfDecimals0
        End Get
        Set(value As ToolStripMenuItem)
            mnuAmountOfDecimals0 = value
        End Set
    End Property

    Friend Property Decimals1MenuItem As ToolStripMenuItem
        Get
            Return mnuAmountOfDecimals1
        End Get
        Set(value As ToolStripMenuItem)
            mnuAmountOfDecimals1 = value
        End Set
    End Property

    Friend Property Decimals2MenuItem As ToolStripMenuItem
        Get
            Return mnuAmountOfDecimals2
        End Get
        Set(value As ToolStripMenuItem)
            mnuAmountOfDecimals2 = value
        End Set
    End Property

    Friend Property Decimals3MenuItem As ToolStripMenuItem
        Get
            Return mnuAmountOfDecimals3
        End Get
        Set(value As ToolStripMenuItem)
            mnuAmountOfDecimals3 = value
        End Set
    End Property

    Friend Property Decimals4MenuItem As ToolStripMenuItem
        Get
            Return mnuAmountOfDecimals4
        End Get
        Set(value As ToolStripMenuItem)
            mnuAmountOfDecimals4 = value
        End Set
    End Property

    Friend Property Decimals5MenuItem As ToolStripMenuItem
        Get
            Return mnuAmountOfDecimals5
        End Get
        Set(value As ToolStripMenuItem)
            mnuAmountOfDecimals5 = value
        End Set
    End Property

    Friend Property Decimals6MenuItem As ToolStripMenuItem
        Get
            Return mnuAmountOfDecimals6
        End Get
        Set(value As ToolStripMenuItem)
            mnuAmountOfDecimals6 = value
        End Set
    End Property

    Friend Property Decimals7MenuItem As ToolStripMenuItem
        Get
            Return mnuAmountOfDecimals7
        End Get
        Set(value As ToolStripMenuItem)
            mnuAmountOfDecimals7 = value
        End Set
    End Property

    ' Accessors GetX(Me): the form's own controls.
    Friend Shared Function GetSystemPictureBox(form As frmMain) As PictureBox
        Return form.pbADSystem
    End Function

    Friend Shared Function GetBufferPropertiesPanel(form As frmMain) As Panel
        Return form.pnlBufferProperties
    End Function

    Friend Shared Function GetStationPropertiesPanel(form As frmMain) As Panel
        Return form.pnlStationProperties
    End Function

    Friend Shared Function GetNewStationButton(form As frmMain) As ToolStripButton
        Return form.btnNewStation
    End Function

    Friend Shared Function GetMouseWorldCoordLabel(form As frmMain) As ToolStripStatusLabel
        Return form.statusLabelMouseWorldCoord
    End Function

    Friend Shared Function GetHorizontalScrollBar(form As frmMain) As HScrollBar
        Return form.scrlHorizontal
    End Function

    Friend Shared Function GetVerticalScrollBar(form As frmMain) As VScrollBar
        Return form.scrlVertical
    End Function

    Friend Shared Function GetRefreshTimer(form As frmMain) As Timer
        Return form.tmrRefreshView
    End Function

    Friend Shared Function GetPrintDocument(form As frmMain) As System.Drawing.Printing.PrintDocument
        Return form.prntDocument
    End Function

    Friend Shared Function GetPageSetupDialog(form As frmMain) As PageSetupDialog
        Return form.dlgPageSetup
    End Function

    Friend Shared Function GetPrintDialog(form As frmMain) As PrintDialog
        Return form.dlgPrintDialog
    End Function

    Friend Shared Function GetLocateBuffersAutomaticallyMenuItem(form As frmMain) As ToolStripMenuItem
        Return form.mnuLocateBuffersAutomatically
    End Function

    Friend Shared Function GetErrorProvider(form As frmMain) As ErrorProvider
        Return form.ErrorProvider1
    End Function

    Friend Shared Function GetMenuStrip1(form As frmMain) As MenuStrip
        Return form.MenuStrip1
    End Function

    Friend Shared Function GetBufferSpacesTextBox(form As frmMain) As TextBox
        Return form.txtBufferPropertiesBufferSpaces
    End Function

    Friend Shared Function GetNameTextBox(form As frmMain) As TextBox
        Return form.txtStationPropertiesName
    End Function

    Friend Shared Function GetServiceRateTextBox(form As frmMain) As TextBox
        Return form.txtStationPropertiesServiceRate
    End Function

    Friend Shared Function GetVariationTextBox(form As frmMain) As TextBox
        Return form.txtStationPropertiesCoefficientOfVariation
    End Function

    Friend Shared Function GetMttfTextBox(form As frmMain) As TextBox
        Return form.txtStationPropertiesMTTF
    End Function

    Friend Shared Function GetMttrTextBox(form As frmMain) As TextBox
        Return form.txtStationPropertiesMTTR
    End Function

    Friend Shared Function GetRepairTimeVariationBox(form As frmMain) As TextBox
        Return form.txtStationPropertiesCoefficientOfVariationOfRepairTime
    End Function

    Friend Shared Function GetDefectQuotaBox(form As frmMain) As TextBox
        Return form.txtStationPropertiesDefectQuota
    End Function

    ' Controls the code uses that no designer piece declares.
    Friend WithEvents dlgPrintPreview As PrintPreviewDialog
    Friend WithEvents pnlCanvas As Panel

    ' The two help calls of this form pass only the form and the help file.
    Friend Shared Sub ShowHelpTopic(parent As Object, url As Object)
        Help.ShowHelp(DirectCast(parent, Control), CStr(url))
    End Sub

    ' Undo and redo of a name change: the recorded name as text (the project-wide ToStringValue
    ' formats numbers only).
    Friend Shared Function ToStringValue(value As Object) As String
        Return CStr(value)
    End Function

    ' Load calls this first; the call's target is not in the tree, and nothing after it needs it.
    Friend Shared Sub ReleaseObject(form As Object)
    End Sub

    ''' <summary>
    ''' The designer's InitializeComponent for this form is not in the tree: it is rebuilt here from
    ''' the declared controls (menus, tool strips, canvas with scroll bars, station and buffer
    ''' property panels, status strip, dialogs and print document).
    ''' </summary>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New MenuStrip()
        Me.DateiToolStripMenuItem = New ToolStripMenuItem()
        Me.mnuNew = New ToolStripMenuItem()
        Me.mnuOpen = New ToolStripMenuItem()
        Me.toolStripSeparator = New ToolStripSeparator()
        Me.mnuSave = New ToolStripMenuItem()
        Me.mnuSaveAs = New ToolStripMenuItem()
        Me.toolStripSeparator1 = New ToolStripSeparator()
        Me.mnuPageSetup = New ToolStripMenuItem()
        Me.mnuPrint = New ToolStripMenuItem()
        Me.mnuPrintPreview = New ToolStripMenuItem()
        Me.toolStripSeparator2 = New ToolStripSeparator()
        Me.EndeToolStripMenuItem = New ToolStripMenuItem()
        Me.mnuBearbeiten = New ToolStripMenuItem()
        Me.mnuUndo = New ToolStripMenuItem()
        Me.mnuRedo = New ToolStripMenuItem()
        Me.toolStripSeparator3 = New ToolStripSeparator()
        Me.CutMenuItem = New ToolStripMenuItem()
        Me.mnuCopy = New ToolStripMenuItem()
        Me.mnuPaste = New ToolStripMenuItem()
        Me.mnuDelete = New ToolStripMenuItem()
        Me.toolStripSeparator4 = New ToolStripSeparator()
        Me.mnuSelectAllStations = New ToolStripMenuItem()
        Me.mnuSelectAllBuffers = New ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New ToolStripSeparator()
        Me.mnuNewStation = New ToolStripMenuItem()
        Me.mnuGotoSelection = New ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New ToolStripSeparator()
        Me.mnuRelocateBuffers = New ToolStripMenuItem()
        Me.mnuLocateBuffersAutomatically = New ToolStripMenuItem()
        Me.AnsichtToolStripMenuItem = New ToolStripMenuItem()
        Me.ZoomToolStripMenuItem = New ToolStripMenuItem()
        Me.mnuZoom25 = New ToolStripMenuItem()
        Me.mnuZoom50 = New ToolStripMenuItem()
        Me.mnuZoom75 = New ToolStripMenuItem()
        Me.mnuZoom100 = New ToolStripMenuItem()
        Me.mnuZoom125 = New ToolStripMenuItem()
        Me.mnuZoom150 = New ToolStripMenuItem()
        Me.mnuZoom200 = New ToolStripMenuItem()
        Me.mnuZoom400 = New ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New ToolStripSeparator()
        Me.mnuShowGrid = New ToolStripMenuItem()
        Me.mnuSnapToGrid = New ToolStripMenuItem()
        Me.mnuVisualAlignmentHelp = New ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New ToolStripSeparator()
        Me.mnuGotoOrigin = New ToolStripMenuItem()
        Me.mnuAntialiasing = New ToolStripMenuItem()
        Me.mnuGlassEffect = New ToolStripMenuItem()
        Me.mnuShowCaptions = New ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New ToolStripSeparator()
        Me.AnzahlDerNachkommastellenToolStripMenuItem = New ToolStripMenuItem()
        Me.mnuAmountOfDecimals0 = New ToolStripMenuItem()
        Me.mnuAmountOfDecimals1 = New ToolStripMenuItem()
        Me.mnuAmountOfDecimals2 = New ToolStripMenuItem()
        Me.mnuAmountOfDecimals3 = New ToolStripMenuItem()
        Me.mnuAmountOfDecimals4 = New ToolStripMenuItem()
        Me.mnuAmountOfDecimals5 = New ToolStripMenuItem()
        Me.mnuAmountOfDecimals6 = New ToolStripMenuItem()
        Me.mnuAmountOfDecimals7 = New ToolStripMenuItem()
        Me.ExtrasToolStripMenuItem = New ToolStripMenuItem()
        Me.mnuCalculation = New ToolStripMenuItem()
        Me.mnuSimulation = New ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New ToolStripSeparator()
        Me.ToolStripMenuItem7 = New ToolStripSeparator()
        Me.ToolStripMenuItem13 = New ToolStripSeparator()
        Me.ToolStripMenuItem14 = New ToolStripSeparator()
        Me.ToolStripMenuItem4 = New ToolStripMenuItem()
        Me.KopierenToolStripMenuItem = New ToolStripMenuItem()
        Me.EinfügenToolStripMenuItem = New ToolStripMenuItem()
        Me.RückgängigToolStripMenuItem = New ToolStripMenuItem()
        Me.WiederherstellenToolStripMenuItem = New ToolStripMenuItem()
        Me.mnuContext = New ContextMenuStrip(Me._components)
        Me.mnuContextDelete = New ToolStripMenuItem()
        Me.ToolStrip1 = New ToolStrip()
        Me.NeuToolStripButton = New ToolStripButton()
        Me.ÖffnenToolStripButton = New ToolStripButton()
        Me.SpeichernToolStripButton = New ToolStripButton()
        Me.DruckenToolStripButton = New ToolStripButton()
        Me.ToolStripSeparator13 = New ToolStripSeparator()
        Me.AusschneidenToolStripButton = New ToolStripButton()
        Me.KopierenToolStripButton = New ToolStripButton()
        Me.EinfügenToolStripButton = New ToolStripButton()
        Me.toolStripSeparator12 = New ToolStripSeparator()
        Me.ToolStrip2 = New ToolStrip()
        Me.btnNewStation = New ToolStripButton()
        Me.toolStripSeparator11 = New ToolStripSeparator()
        Me.btnCalculation = New ToolStripButton()
        Me.btnSimulation = New ToolStripButton()
        Me.ToolStripSeparator14 = New ToolStripSeparator()
        Me.ToolStripLabel2 = New ToolStripLabel()
        Me.comboZoom = New ToolStripComboBox()
        Me.ToolStripSeparator6 = New ToolStripSeparator()
        Me.StatusStrip1 = New StatusStrip()
        Me.statusLabelMouseWorldCoord = New ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New ToolStripStatusLabel()
        Me.statusText = New ToolStripStatusLabel()
        Me.pnlCanvas = New Panel()
        Me.pbADSystem = New PictureBox()
        Me.scrlVertical = New VScrollBar()
        Me.scrlHorizontal = New HScrollBar()
        Me.pnlStationProperties = New Panel()
        Me.lblProptertiesTitle = New Label()
        Me.Label1 = New Label()
        Me.Label2 = New Label()
        Me.Label3 = New Label()
        Me.Label4 = New Label()
        Me.Label5 = New Label()
        Me.Label6 = New Label()
        Me.Label8 = New Label()
        Me.Label13 = New Label()
        Me.txtStationPropertiesName = New TextBox()
        Me.txtStationPropertiesServiceRate = New TextBox()
        Me.txtStationPropertiesCoefficientOfVariation = New TextBox()
        Me.txtStationPropertiesMTTF = New TextBox()
        Me.txtStationPropertiesMTTR = New TextBox()
        Me.txtStationPropertiesCoefficientOfVariationOfRepairTime = New TextBox()
        Me.txtStationPropertiesDefectQuota = New TextBox()
        Me.chkStationPropertiesAvailability = New CheckBox()
        Me.chkStationPropertiesControlStation = New CheckBox()
        Me.btnStationPropertiesAcceptChanges = New Button()
        Me.pnlBufferProperties = New Panel()
        Me.Label7 = New Label()
        Me.txtBufferPropertiesBufferSpaces = New TextBox()
        Me.btnBufferPropertiesAcceptChanges = New Button()
        Me.RefreshTimer = New Timer(Me._components)
        Me.tmrRefreshView = New Timer(Me._components)
        Me.dlgOpen = New OpenFileDialog()
        Me.dlgSaveAs = New SaveFileDialog()
        Me.dlgPageSetup = New PageSetupDialog()
        Me.dlgPrintDialog = New PrintDialog()
        Me.dlgPrintPreview = New PrintPreviewDialog()
        Me.prntDocument = New System.Drawing.Printing.PrintDocument()
        Me.ErrorProvider1 = New ErrorProvider(Me._components)
        Me.SuspendLayout()

        Me.DateiToolStripMenuItem.Text = "&Datei"
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.mnuNew, Me.mnuOpen, Me.toolStripSeparator, Me.mnuSave, Me.mnuSaveAs, Me.toolStripSeparator1, Me.mnuPageSetup, Me.mnuPrint, Me.mnuPrintPreview, Me.toolStripSeparator2, Me.EndeToolStripMenuItem})
        Me.mnuNew.Text = "&Neu"
        Me.mnuNew.ShortcutKeys = Keys.Control Or Keys.N
        Me.mnuOpen.Text = "Ö&ffnen"
        Me.mnuOpen.ShortcutKeys = Keys.Control Or Keys.O
        Me.mnuSave.Text = "&Speichern"
        Me.mnuSave.ShortcutKeys = Keys.Control Or Keys.S
        Me.mnuSaveAs.Text = "Speichern &unter"
        Me.mnuPageSetup.Text = "Seite einrichten"
        Me.mnuPrint.Text = "&Drucken"
        Me.mnuPrint.ShortcutKeys = Keys.Control Or Keys.P
        Me.mnuPrintPreview.Text = "&Seitenansicht"
        Me.EndeToolStripMenuItem.Text = "&Beenden"
        Me.mnuBearbeiten.Text = "&Bearbeiten"
        Me.mnuBearbeiten.DropDownItems.AddRange(New ToolStripItem() {Me.mnuUndo, Me.mnuRedo, Me.toolStripSeparator3, Me.CutMenuItem, Me.mnuCopy, Me.mnuPaste, Me.mnuDelete, Me.toolStripSeparator4, Me.mnuSelectAllStations, Me.mnuSelectAllBuffers, Me.ToolStripMenuItem5, Me.mnuNewStation, Me.mnuGotoSelection, Me.ToolStripMenuItem6, Me.mnuRelocateBuffers, Me.mnuLocateBuffersAutomatically})
        Me.mnuUndo.Text = "&Rückgängig"
        Me.mnuUndo.ShortcutKeys = Keys.Control Or Keys.Z
        Me.mnuRedo.Text = "&Wiederholen"
        Me.mnuRedo.ShortcutKeys = Keys.Control Or Keys.Y
        Me.CutMenuItem.Text = "&Ausschneiden"
        Me.CutMenuItem.ShortcutKeys = Keys.Control Or Keys.X
        Me.mnuCopy.Text = "&Kopieren"
        Me.mnuCopy.ShortcutKeys = Keys.Control Or Keys.C
        Me.mnuPaste.Text = "&Einfügen"
        Me.mnuPaste.ShortcutKeys = Keys.Control Or Keys.V
        Me.mnuDelete.Text = "&Löschen"
        Me.mnuDelete.ShortcutKeys = Keys.Delete
        Me.mnuSelectAllStations.Text = "Alle Stationen auswählen"
        Me.mnuSelectAllBuffers.Text = "Alle Puffer auswählen"
        Me.mnuNewStation.Text = "Neue Station"
        Me.mnuGotoSelection.Text = "Zur Auswahl"
        Me.mnuRelocateBuffers.Text = "Puffer neu anordnen"
        Me.mnuLocateBuffersAutomatically.Text = "Puffer automatisch anordnen"
        Me.mnuLocateBuffersAutomatically.Checked = True
        Me.AnsichtToolStripMenuItem.Text = "&Ansicht"
        Me.AnsichtToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.ZoomToolStripMenuItem, Me.ToolStripMenuItem2, Me.mnuShowGrid, Me.mnuSnapToGrid, Me.mnuVisualAlignmentHelp, Me.ToolStripMenuItem11, Me.mnuGotoOrigin, Me.ToolStripMenuItem1, Me.mnuAntialiasing, Me.mnuGlassEffect, Me.mnuShowCaptions, Me.ToolStripMenuItem3, Me.AnzahlDerNachkommastellenToolStripMenuItem})
        Me.ZoomToolStripMenuItem.Text = "Zoom"
        Me.ZoomToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.mnuZoom25, Me.mnuZoom50, Me.mnuZoom75, Me.mnuZoom100, Me.mnuZoom125, Me.mnuZoom150, Me.mnuZoom200, Me.mnuZoom400})
        Me.mnuZoom25.Text = "25"
        Me.mnuZoom50.Text = "50"
        Me.mnuZoom75.Text = "75"
        Me.mnuZoom100.Text = "100"
        Me.mnuZoom125.Text = "125"
        Me.mnuZoom150.Text = "150"
        Me.mnuZoom200.Text = "200"
        Me.mnuZoom400.Text = "400"
        Me.mnuShowGrid.Text = "Raster anzeigen"
        Me.mnuShowGrid.Checked = True
        Me.mnuSnapToGrid.Text = "Am Raster ausrichten"
        Me.mnuSnapToGrid.Checked = True
        Me.mnuVisualAlignmentHelp.Text = "Ausrichtungshilfe"
        Me.mnuVisualAlignmentHelp.Checked = True
        Me.mnuGotoOrigin.Text = "Zum Ursprung"
        Me.mnuAntialiasing.Text = "Kantenglättung"
        Me.mnuAntialiasing.Checked = True
        Me.mnuGlassEffect.Text = "Glaseffekt"
        Me.mnuGlassEffect.Checked = True
        Me.mnuShowCaptions.Text = "Beschriftungen"
        Me.mnuShowCaptions.Checked = True
        Me.AnzahlDerNachkommastellenToolStripMenuItem.Text = "Anzahl der Nachkommastellen"
        Me.AnzahlDerNachkommastellenToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.mnuAmountOfDecimals0, Me.mnuAmountOfDecimals1, Me.mnuAmountOfDecimals2, Me.mnuAmountOfDecimals3, Me.mnuAmountOfDecimals4, Me.mnuAmountOfDecimals5, Me.mnuAmountOfDecimals6, Me.mnuAmountOfDecimals7})
        Me.mnuAmountOfDecimals0.Text = "0"
        Me.mnuAmountOfDecimals1.Text = "1"
        Me.mnuAmountOfDecimals2.Text = "2"
        Me.mnuAmountOfDecimals3.Text = "3"
        Me.mnuAmountOfDecimals3.Checked = True
        Me.mnuAmountOfDecimals4.Text = "4"
        Me.mnuAmountOfDecimals5.Text = "5"
        Me.mnuAmountOfDecimals6.Text = "6"
        Me.mnuAmountOfDecimals7.Text = "7"
        Me.ExtrasToolStripMenuItem.Text = "E&xtras"
        Me.ExtrasToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.mnuCalculation, Me.mnuSimulation})
        Me.mnuCalculation.Text = "Berechnung"
        Me.mnuSimulation.Text = "Simulation"
        Me.MenuStrip1.Items.AddRange(New ToolStripItem() {Me.DateiToolStripMenuItem, Me.mnuBearbeiten, Me.AnsichtToolStripMenuItem, Me.ExtrasToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"

        Me.ToolStripMenuItem4.Text = "Ausschneiden"
        Me.KopierenToolStripMenuItem.Text = "Kopieren"
        Me.EinfügenToolStripMenuItem.Text = "Einfügen"
        Me.RückgängigToolStripMenuItem.Text = "Rückgängig"
        Me.WiederherstellenToolStripMenuItem.Text = "Wiederholen"
        Me.mnuContextDelete.Text = "Löschen"
        Me.mnuContext.Items.AddRange(New ToolStripItem() {Me.RückgängigToolStripMenuItem, Me.WiederherstellenToolStripMenuItem, Me.ToolStripMenuItem7, Me.ToolStripMenuItem4, Me.KopierenToolStripMenuItem, Me.EinfügenToolStripMenuItem, Me.ToolStripMenuItem13, Me.mnuContextDelete})

        Me.NeuToolStripButton.Text = "Neu"
        Me.ÖffnenToolStripButton.Text = "Öffnen"
        Me.SpeichernToolStripButton.Text = "Speichern"
        Me.DruckenToolStripButton.Text = "Drucken"
        Me.AusschneidenToolStripButton.Text = "Ausschneiden"
        Me.KopierenToolStripButton.Text = "Kopieren"
        Me.EinfügenToolStripButton.Text = "Einfügen"
        Me.ToolStrip1.Items.AddRange(New ToolStripItem() {Me.NeuToolStripButton, Me.ÖffnenToolStripButton, Me.SpeichernToolStripButton, Me.DruckenToolStripButton, Me.ToolStripSeparator13, Me.AusschneidenToolStripButton, Me.KopierenToolStripButton, Me.EinfügenToolStripButton, Me.toolStripSeparator12})
        Me.btnNewStation.Text = "Neue Station"
        Me.btnCalculation.Text = "Berechnung"
        Me.btnSimulation.Text = "Simulation"
        Me.ToolStripLabel2.Text = "Zoom"
        Me.comboZoom.Items.AddRange(New Object() {"25", "50", "75", "100", "125", "150", "200", "400"})
        Me.comboZoom.Text = "100"
        Me.ToolStrip2.Items.AddRange(New ToolStripItem() {Me.btnNewStation, Me.toolStripSeparator11, Me.btnCalculation, Me.btnSimulation, Me.ToolStripSeparator14, Me.ToolStripLabel2, Me.comboZoom, Me.ToolStripSeparator6})

        Me.statusLabelMouseWorldCoord.AutoSize = False
        Me.statusLabelMouseWorldCoord.Width = 120
        Me.StatusStrip1.Items.AddRange(New ToolStripItem() {Me.statusLabelMouseWorldCoord, Me.ToolStripStatusLabel1, Me.statusText})

        ' Canvas: the picture box with the two scroll bars, which run over world coordinates.
        Me.scrlHorizontal.Dock = DockStyle.Bottom
        Me.scrlHorizontal.Minimum = -200
        Me.scrlHorizontal.Maximum = 3000
        Me.scrlHorizontal.Value = 0
        Me.scrlVertical.Dock = DockStyle.Right
        Me.scrlVertical.Minimum = -200
        Me.scrlVertical.Maximum = 2000
        Me.scrlVertical.Value = 0
        Me.pbADSystem.Dock = DockStyle.Fill
        Me.pbADSystem.BackColor = Color.White
        Me.pbADSystem.ContextMenuStrip = Me.mnuContext
        Me.pbADSystem.Name = "pbADSystem"
        Me.pnlCanvas.Dock = DockStyle.Fill
        Me.pnlCanvas.Controls.Add(Me.pbADSystem)
        Me.pnlCanvas.Controls.Add(Me.scrlVertical)
        Me.pnlCanvas.Controls.Add(Me.scrlHorizontal)

        ' Station properties: name, service rate, variation, MTTF, MTTR, variation of the repair
        ' time, defect quota, availability and control-station check boxes.
        Me.pnlStationProperties.Dock = DockStyle.Right
        Me.pnlStationProperties.Width = 230
        Me.pnlStationProperties.Visible = False
        Me.lblProptertiesTitle.Text = "Station"
        Me.lblProptertiesTitle.Font = New Font(Me.Font, FontStyle.Bold)
        Me.lblProptertiesTitle.SetBounds(8, 8, 210, 18)
        Dim stationRows As Object()() = {
            New Object() {Me.Label1, "Name", Me.txtStationPropertiesName},
            New Object() {Me.Label2, "Bearbeitungsrate", Me.txtStationPropertiesServiceRate},
            New Object() {Me.Label3, "Variationskoeffizient", Me.txtStationPropertiesCoefficientOfVariation},
            New Object() {Me.Label4, "MTTF", Me.txtStationPropertiesMTTF},
            New Object() {Me.Label5, "MTTR", Me.txtStationPropertiesMTTR},
            New Object() {Me.Label8, "VK Reparaturzeit", Me.txtStationPropertiesCoefficientOfVariationOfRepairTime},
            New Object() {Me.Label6, "Ausschussquote", Me.txtStationPropertiesDefectQuota}}
        Dim top As Integer = 32
        For Each row As Object() In stationRows
            Dim caption As Label = DirectCast(row(0), Label)
            Dim box As TextBox = DirectCast(row(2), TextBox)
            caption.Text = CStr(row(1))
            caption.SetBounds(8, top + 3, 120, 18)
            box.SetBounds(130, top, 90, 20)
            Me.pnlStationProperties.Controls.Add(caption)
            Me.pnlStationProperties.Controls.Add(box)
            top += 26
        Next
        Me.txtStationPropertiesName.Name = "txtStationPropertiesName"
        Me.chkStationPropertiesAvailability.Text = "Ausfälle"
        Me.chkStationPropertiesAvailability.ThreeState = True
        Me.chkStationPropertiesAvailability.SetBounds(8, top, 210, 20)
        Me.chkStationPropertiesControlStation.Text = "Kontrollstation"
        Me.chkStationPropertiesControlStation.ThreeState = True
        Me.chkStationPropertiesControlStation.SetBounds(8, top + 24, 210, 20)
        Me.btnStationPropertiesAcceptChanges.Text = "Übernehmen"
        Me.btnStationPropertiesAcceptChanges.SetBounds(130, top + 52, 90, 24)
        Me.pnlStationProperties.Controls.AddRange(New Control() {Me.lblProptertiesTitle, Me.chkStationPropertiesAvailability, Me.chkStationPropertiesControlStation, Me.btnStationPropertiesAcceptChanges})

        ' Buffer properties: the number of buffer spaces.
        Me.pnlBufferProperties.Dock = DockStyle.Right
        Me.pnlBufferProperties.Width = 230
        Me.pnlBufferProperties.Visible = False
        Me.Label13.Text = "Puffer"
        Me.Label13.Font = New Font(Me.Font, FontStyle.Bold)
        Me.Label13.SetBounds(8, 8, 210, 18)
        Me.Label7.Text = "Pufferplätze"
        Me.Label7.SetBounds(8, 35, 120, 18)
        Me.txtBufferPropertiesBufferSpaces.SetBounds(130, 32, 90, 20)
        Me.btnBufferPropertiesAcceptChanges.Text = "Übernehmen"
        Me.btnBufferPropertiesAcceptChanges.SetBounds(130, 60, 90, 24)
        Me.pnlBufferProperties.Controls.AddRange(New Control() {Me.Label13, Me.Label7, Me.txtBufferPropertiesBufferSpaces, Me.btnBufferPropertiesAcceptChanges})

        Me.RefreshTimer.Interval = 100
        Me.tmrRefreshView.Interval = 50
        Me.dlgOpen.Filter = "P-MT (*.pmt)|*.pmt|*.*|*.*"
        Me.dlgSaveAs.Filter = "P-MT (*.pmt)|*.pmt|*.*|*.*"
        Me.dlgPageSetup.Document = Me.prntDocument
        Me.dlgPrintDialog.Document = Me.prntDocument
        Me.dlgPrintPreview.Document = Me.prntDocument
        Me.ErrorProvider1.ContainerControl = Me

        Me.Controls.Add(Me.pnlCanvas)
        Me.Controls.Add(Me.pnlStationProperties)
        Me.Controls.Add(Me.pnlBufferProperties)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.ClientSize = New Size(1000, 650)
        Me.Name = "frmMain"
        Me.Text = "P-MT"
        Me.KeyPreview = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

        WireEvents()
    End Sub

    ''' <summary>
    ''' The handlers' Handles clauses are lost; each is joined to the control it serves here.
    ''' </summary>
    Private Sub WireEvents()
        AddHandler Me.Load, AddressOf HandleFormLoad
        AddHandler Me.Load, AddressOf HandleFormLoad2
        AddHandler Me.FormClosing, AddressOf ConfirmClose
        AddHandler Me.HelpRequested, AddressOf OnHelpRequested
        AddHandler Me.Resize, AddressOf OnFormResize
        AddHandler pbADSystem.Paint, AddressOf DrawSystem
        AddHandler pbADSystem.MouseDown, AddressOf HandleCanvasMouseDown
        AddHandler pbADSystem.MouseMove, AddressOf HandleCanvasMouseMove
        AddHandler pbADSystem.MouseUp, AddressOf HandleCanvasMouseUp
        AddHandler pbADSystem.Resize, AddressOf OnRedrawRequested
        AddHandler scrlHorizontal.ValueChanged, AddressOf UpdateAutoScrollOffset
        AddHandler scrlVertical.ValueChanged, AddressOf UpdateAutoScrollOffset
        AddHandler tmrRefreshView.Tick, AddressOf OnRefreshTimerTick
        AddHandler prntDocument.PrintPage, AddressOf DrawStationPage

        AddHandler mnuNew.Click, AddressOf NewLayout
        AddHandler NeuToolStripButton.Click, AddressOf NewLayout
        AddHandler mnuOpen.Click, AddressOf LoadLayout
        AddHandler ÖffnenToolStripButton.Click, AddressOf LoadLayout
        AddHandler mnuSave.Click, AddressOf SaveLayout
        AddHandler SpeichernToolStripButton.Click, AddressOf SaveLayout
        AddHandler mnuSaveAs.Click, AddressOf OnSaveAsClick
        AddHandler mnuPageSetup.Click, AddressOf OnPageSetupClick
        AddHandler mnuPrint.Click, AddressOf OnPrintClick
        AddHandler DruckenToolStripButton.Click, AddressOf OnPrintClick
        AddHandler mnuPrintPreview.Click, AddressOf ShowPrintPreview
        AddHandler EndeToolStripMenuItem.Click, AddressOf OnExitClick

        AddHandler mnuUndo.Click, AddressOf OnUndoClick
        AddHandler RückgängigToolStripMenuItem.Click, AddressOf OnUndoClick
        AddHandler mnuRedo.Click, AddressOf OnRedoClick
        AddHandler WiederherstellenToolStripMenuItem.Click, AddressOf OnRedoClick
        AddHandler CutMenuItem.Click, AddressOf OnCutClick
        AddHandler ToolStripMenuItem4.Click, AddressOf OnCutClick
        AddHandler AusschneidenToolStripButton.Click, AddressOf OnCutClick
        AddHandler mnuCopy.Click, AddressOf OnCopyClick
        AddHandler KopierenToolStripMenuItem.Click, AddressOf OnCopyClick
        AddHandler KopierenToolStripButton.Click, AddressOf OnCopyClick
        AddHandler mnuPaste.Click, AddressOf HandlePaste
        AddHandler EinfügenToolStripMenuItem.Click, AddressOf HandlePaste
        AddHandler EinfügenToolStripButton.Click, AddressOf HandlePaste
        AddHandler mnuDelete.Click, AddressOf DeleteSelection
        AddHandler mnuContextDelete.Click, AddressOf DeleteSelection
        AddHandler mnuSelectAllStations.Click, AddressOf SelectAllStations
        AddHandler mnuSelectAllBuffers.Click, AddressOf SelectAllBuffers
        AddHandler mnuNewStation.Click, AddressOf OnNewStationMenuClick
        AddHandler btnNewStation.Click, AddressOf OnNewStationClick
        AddHandler mnuGotoSelection.Click, AddressOf ScrollToSelection
        AddHandler mnuRelocateBuffers.Click, AddressOf ApplyToSelectedStations
        AddHandler mnuLocateBuffersAutomatically.Click, AddressOf ToggleLocateBuffersAutomatically

        For Each zoomItem As ToolStripMenuItem In New ToolStripMenuItem() {mnuZoom25, mnuZoom50, mnuZoom75, mnuZoom100, mnuZoom125, mnuZoom150, mnuZoom200, mnuZoom400}
            AddHandler zoomItem.Click, AddressOf OnZoomMenuItemClick
            AddHandler zoomItem.Click, AddressOf SubmitRatio
        Next
        AddHandler comboZoom.SelectedIndexChanged, AddressOf SubmitRatio
        AddHandler comboZoom.KeyPress, AddressOf OnInputKeyPress
        AddHandler mnuShowGrid.Click, AddressOf ToggleGrid
        AddHandler mnuSnapToGrid.Click, AddressOf ToggleSnapToGrid
        AddHandler mnuVisualAlignmentHelp.Click, AddressOf ToggleOutline
        AddHandler mnuGotoOrigin.Click, AddressOf ResetScrollBars
        AddHandler mnuAntialiasing.Click, AddressOf ToggleAntialiasing
        AddHandler mnuGlassEffect.Click, AddressOf UpdateBrushes
        AddHandler mnuShowCaptions.Click, AddressOf ToggleCaptions
        For Each decimalsItem As ToolStripMenuItem In New ToolStripMenuItem() {mnuAmountOfDecimals0, mnuAmountOfDecimals1, mnuAmountOfDecimals2, mnuAmountOfDecimals3, mnuAmountOfDecimals4, mnuAmountOfDecimals5, mnuAmountOfDecimals6, mnuAmountOfDecimals7}
            AddHandler decimalsItem.Click, AddressOf OnDecimalsMenuItemClick
        Next

        AddHandler mnuCalculation.Click, AddressOf OnValidateNetworkRequested
        AddHandler btnCalculation.Click, AddressOf ValidateNetwork
        AddHandler mnuSimulation.Click, AddressOf OnSimulationMenuClick
        AddHandler btnSimulation.Click, AddressOf OnSimulationClick

        AddHandler btnStationPropertiesAcceptChanges.Click, AddressOf ApplyParameters
        AddHandler btnBufferPropertiesAcceptChanges.Click, AddressOf ApplyBufferSpacing
        AddHandler txtBufferPropertiesBufferSpaces.KeyPress, AddressOf ApplyBufferSpacingOnEnter
        AddHandler chkStationPropertiesAvailability.CheckStateChanged, AddressOf OnAvailabilityCheckStateChanged
        For Each box As TextBox In New TextBox() {txtStationPropertiesName, txtStationPropertiesServiceRate, txtStationPropertiesCoefficientOfVariation, txtStationPropertiesMTTF, txtStationPropertiesMTTR, txtStationPropertiesCoefficientOfVariationOfRepairTime, txtStationPropertiesDefectQuota}
            AddHandler box.KeyPress, AddressOf ConfirmOnEnter
        Next
    End Sub

    ''' <summary>
    ''' The canvas's Paint handler is not in the tree. It draws what the print page draws (buffers,
    ''' connecting lines, stations) in world coordinates, at the zoom and scroll offset that
    ''' ToScreenPoint uses, with the selection, the station being placed, the rubber band and the
    ''' connection being drawn.
    ''' </summary>
    Private Sub DrawSystem(sender As Object, e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = _smoothingMode
        g.ScaleTransform(_zoomLevel, _zoomLevel)
        g.TranslateTransform(AutoScrollOffset.X, AutoScrollOffset.Y)

        If GridEnabled Then
            Dim left As Integer = -AutoScrollOffset.X - (-AutoScrollOffset.X) Mod 16 - 16
            Dim top As Integer = -AutoScrollOffset.Y - (-AutoScrollOffset.Y) Mod 16 - 16
            Dim right As Integer = CInt(left + pbADSystem.Width / _zoomLevel) + 32
            Dim bottom As Integer = CInt(top + pbADSystem.Height / _zoomLevel) + 32
            For x As Integer = left To right Step 16
                g.DrawLine(_gridPen, x, top, x, bottom)
            Next
            For y As Integer = top To bottom Step 16
                g.DrawLine(_gridPen, left, y, right, y)
            Next
        End If

        For Each station As Station In Stations
            For Each buffer As Buffer In station.PredecessorBuffers
                DrawPlatform(New Point(station.Position.X - 64 - 32, station.Position.Y + buffer.VerticalOffsetPosition), buffer.BufferSpaces, g, _selectedBuffers.Contains(buffer))
                g.DrawLine(_linePen, station.Position.X - 32, station.Position.Y + buffer.VerticalOffsetPosition + 8, station.Position.X - 16, station.Position.Y + buffer.VerticalOffsetPosition + 8)
                g.DrawLine(_linePen, station.Position.X - 16, station.Position.Y + buffer.VerticalOffsetPosition + 8, station.Position.X - 16, station.Position.Y + 24)
            Next
            If station.PredecessorBuffers.Count > 0 Then
                g.DrawLine(_linePen, station.Position.X - 16, station.Position.Y + 24, station.Position.X, station.Position.Y + 24)
            End If
            For Each buffer As Buffer In station.SuccessorBuffers
                g.DrawLine(_linePen, station.Position.X + 80 + 1, station.Position.Y + 24, buffer.SuccessorStation.Position.X - 64 - 32, buffer.SuccessorStation.Position.Y + buffer.VerticalOffsetPosition + 8)
            Next
            DrawStation(station.Position, station.Name, station.ModifiedServiceRate, station.ModifiedCoefficientOfVariation, station.Availability, station.DefectQuota, station.IsControlStation, g, _selectedStations.Contains(station))
        Next

        Select Case _currentState
            Case States.AddingNewStation
                If MouseLocation.X > -200000 Then
                    g.DrawRectangle(_accentPen2, _selectedStation.Position.X, _selectedStation.Position.Y, 80, 48)
                End If
            Case States.DragSelecting
                Dim band As New Rectangle(Math.Min(DragStart.X, MouseLocation.X), Math.Min(DragStart.Y, MouseLocation.Y), Math.Abs(MouseLocation.X - DragStart.X), Math.Abs(MouseLocation.Y - DragStart.Y))
                g.FillRectangle(_accentBrush, band)
                g.DrawRectangle(_accentPen2, band)
            Case States.ConnectingStations
                If _hoveredStation IsNot Nothing Then
                    g.DrawLine(_accentPen2, _hoveredStation.Position.X + 80, _hoveredStation.Position.Y + 24, MouseLocation.X, MouseLocation.Y)
                End If
        End Select
    End Sub

End Class
End Namespace
