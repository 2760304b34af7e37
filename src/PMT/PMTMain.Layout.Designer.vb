Imports C1.Win.C1Tile

Namespace PMT
Partial Class PMTMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PMTMain))
        Dim BlendPanel As System.Drawing.Drawing2D.Blend
        Dim PanelElementTileBackground As C1.Win.C1Tile.PanelElement
        Dim TextElementTileText As C1.Win.C1Tile.TextElement
        Dim TextElementTileSubLabel As C1.Win.C1Tile.TextElement
        Dim PanelElementTileBackground2 As C1.Win.C1Tile.PanelElement
        Dim PanelElementTileBackground3 As C1.Win.C1Tile.PanelElement
        Dim TextElement2 As C1.Win.C1Tile.TextElement
        Dim PanelElementMoreTasks As C1.Win.C1Tile.PanelElement
        Dim imageElementButtonIcon As C1.Win.C1Tile.ImageElement
        Dim TextElementButtonText As C1.Win.C1Tile.TextElement
        BlendPanel = New System.Drawing.Drawing2D.Blend()
        PanelElementTileBackground = New C1.Win.C1Tile.PanelElement()
        TextElementTileText = New C1.Win.C1Tile.TextElement()
        TextElementTileSubLabel = New C1.Win.C1Tile.TextElement()
        PanelElementTileBackground2 = New C1.Win.C1Tile.PanelElement()
        PanelElementTileBackground3 = New C1.Win.C1Tile.PanelElement()
        TextElement2 = New C1.Win.C1Tile.TextElement()
        PanelElementMoreTasks = New C1.Win.C1Tile.PanelElement()
        imageElementButtonIcon = New C1.Win.C1Tile.ImageElement()
        TextElementButtonText = New C1.Win.C1Tile.TextElement()
        SetBottomPanel(Me, New System.Windows.Forms.ToolStripPanel())
        SetTopPanel(Me, New System.Windows.Forms.ToolStripPanel())
        SetRightPanel(Me, New System.Windows.Forms.ToolStripPanel())
        SetLeftPanel(Me, New System.Windows.Forms.ToolStripPanel())
        SetContentPanel(Me, New System.Windows.Forms.ToolStripContentPanel())
        Me.ContextMenuStripMain = New System.Windows.Forms.ContextMenuStrip(Me.Components)
        SetFavoritesMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetSizerControl(Me, New C1.Win.C1Sizer.C1Sizer())
        SetTileControl(Me, New C1.Win.C1Tile.C1TileControl())
        SetSiteGroup(Me, New C1.Win.C1Tile.Group())
        SetTile1(Me, New C1.Win.C1Tile.Tile())
        SetTile2(Me, New C1.Win.C1Tile.Tile())
        SetTile3(Me, New C1.Win.C1Tile.Tile())
        SetSubgroupTemplate(Me, New C1.Win.C1Tile.Template())
        SetMapImageTemplate(Me, New C1.Win.C1Tile.Template())
        SetSaveDialog(Me, New System.Windows.Forms.SaveFileDialog())
        SetOpenFileDialog(Me, New System.Windows.Forms.OpenFileDialog())
        SetPanel1(Me, New System.Windows.Forms.Panel())
        SuspendControlLayout(GetContextMenu(Me))
        BeginInitialize(GetSizerControl(Me))
        SuspendSizerLayout(GetSizerControl(Me))
        SuspendContainerLayout(Me)
        '
        'BottomToolStripPanel
        '
        ApplyResourceText(resources, GetBottomPanel(Me), GetItemByIndex(222976))
        SetControlName(GetBottomPanel(Me), GetItemByIndex(222976))
        SetToolStripOrientation(GetBottomPanel(Me), System.Windows.Forms.Orientation.Horizontal)
        SetToolStripRowMargin(GetBottomPanel(Me), New System.Windows.Forms.Padding(3, 0, 0, 0))
        '
        'TopToolStripPanel
        '
        ApplyResourceText(resources, GetTopPanel(Me), GetItemByIndex(223020))
        SetControlName(GetTopPanel(Me), GetItemByIndex(223020))
        SetToolStripOrientation(GetTopPanel(Me), System.Windows.Forms.Orientation.Horizontal)
        SetToolStripRowMargin(GetTopPanel(Me), New System.Windows.Forms.Padding(3, 0, 0, 0))
        '
        'RightToolStripPanel
        '
        ApplyResourceText(resources, GetRightPanel(Me), GetItemByIndex(223058))
        SetControlName(GetRightPanel(Me), GetItemByIndex(223058))
        SetToolStripOrientation(GetRightPanel(Me), System.Windows.Forms.Orientation.Horizontal)
        SetToolStripRowMargin(GetRightPanel(Me), New System.Windows.Forms.Padding(3, 0, 0, 0))
        '
        'LeftToolStripPanel
        '
        ApplyResourceText(resources, GetLeftPanel(Me), GetItemByIndex(223100))
        SetControlName(GetLeftPanel(Me), GetItemByIndex(223100))
        SetToolStripOrientation(GetLeftPanel(Me), System.Windows.Forms.Orientation.Horizontal)
        SetToolStripRowMargin(GetLeftPanel(Me), New System.Windows.Forms.Padding(3, 0, 0, 0))
        '
        'ContentPanel
        '
        ApplyResourceText(resources, GetContentPanel(Me), GetItemByIndex(223140))
        '
        'ContextMenuStripMain
        '
        SetToolStripImageSize(GetContextMenu(Me), New System.Drawing.Size(20, 20))
        AddToolStripItems(GetToolStripItems(GetContextMenu(Me)), New System.Windows.Forms.ToolStripItem() {DirectCast(GetFavoritesMenuItem(Me), System.Windows.Forms.ToolStripItem)})
        SetDropDownLayoutStyle(GetContextMenu(Me), System.Windows.Forms.ToolStripLayoutStyle.Table)
        SetControlName(GetContextMenu(Me), GetItemByIndex(1728))
        ApplyResourceText(resources, GetContextMenu(Me), GetItemByIndex(223168))
        '
        'Favorites menu item
        '
        SetToolStripItemName(GetFavoritesMenuItem(Me), GetItemByIndex(223212))
        ApplyResourceText(resources, GetFavoritesMenuItem(Me), GetItemByIndex(223212))
        '
        'Sizer
        '
        AddControlToCollection(GetControlControls(GetSizerControl(Me)), GetTileControl(Me))
        AddControlToCollection(GetControlControls(GetSizerControl(Me)), GetPanel1(Me))
        ApplyResourceText(resources, GetSizerControl(Me), GetItemByIndex(934))
        SetBlendFactors(BlendPanel, New Single() {0F, 1F})
        SetBlendPositions(BlendPanel, New Single() {0F, 1F})
        SetGradientBlend(GetSizerGradient(GetSizerControl(Me)), BlendPanel)
        SetGradientMode(GetSizerGradient(GetSizerControl(Me)), C1.Win.C1Sizer.GradientMode.Vertical)
        SetSizerGridDefinition(GetSizerControl(Me), GetItemByIndex(223268))
        SetControlName(GetSizerControl(Me), GetItemByIndex(934))
        '
        'Tile control
        '
        SetTileAllowChecking(GetTileControl(Me), True)
        SetControlBackColor(GetTileControl(Me), GetWindowColor())
        ApplyResourceText(resources, GetTileControl(Me), GetItemByIndex(75888))
        SetElementAlignment(PanelElementTileBackground, System.Drawing.ContentAlignment.MiddleLeft)
        ApplyResourceText(resources, TextElementTileText, GetItemByIndex(223400))
        ApplyResourceText(resources, TextElementTileSubLabel, GetItemByIndex(223428))
        SetTextSelector(TextElementTileSubLabel, C1.Win.C1Tile.TextSelector.Text1)
        DirectCast(GetPanelChildren(PanelElementTileBackground), System.Collections.ObjectModel.Collection(Of C1.Win.C1Tile.BaseElement)).Add(DirectCast(TextElementTileText, C1.Win.C1Tile.BaseElement))
        DirectCast(GetPanelChildren(PanelElementTileBackground), System.Collections.ObjectModel.Collection(Of C1.Win.C1Tile.BaseElement)).Add(DirectCast(TextElementTileSubLabel, C1.Win.C1Tile.BaseElement))
        SetChildSpacing(PanelElementTileBackground, 10)
        ApplyResourceText(resources, PanelElementTileBackground, GetItemByIndex(223456))
        SetPanelOrientation(PanelElementTileBackground, C1.Win.C1Tile.LayoutOrientation.Vertical)
        DirectCast(GetTemplateElements(GetDefaultTemplate(GetTileControl(Me))), System.Collections.ObjectModel.Collection(Of C1.Win.C1Tile.BaseElement)).Add(DirectCast(PanelElementTileBackground, C1.Win.C1Tile.BaseElement))
        DirectCast(GetTileGroups(GetTileControl(Me)), System.Collections.ObjectModel.Collection(Of C1.Win.C1Tile.Group)).Add(DirectCast(GetSiteGroup(Me), C1.Win.C1Tile.Group))
        SetControlName(GetTileControl(Me), GetItemByIndex(75888))
        SetSwipeDistance(GetTileControl(Me), 49)
        SetSwipeRearrangeDistance(GetTileControl(Me), 153)
        DirectCast(GetTemplates(GetTileControl(Me)), System.Collections.ObjectModel.Collection(Of C1.Win.C1Tile.Template)).Add(DirectCast(GetSubgroupTemplate(Me), C1.Win.C1Tile.Template))
        '
        'Group
        '
        SetGroupName(GetSiteGroup(Me), GetItemByIndex(223486))
        DirectCast(GetGroupTiles(GetSiteGroup(Me)), System.Collections.ObjectModel.Collection(Of C1.Win.C1Tile.Tile)).Add(DirectCast(GetTile1(Me), C1.Win.C1Tile.Tile))
        DirectCast(GetGroupTiles(GetSiteGroup(Me)), System.Collections.ObjectModel.Collection(Of C1.Win.C1Tile.Tile)).Add(DirectCast(GetTile2(Me), C1.Win.C1Tile.Tile))
        DirectCast(GetGroupTiles(GetSiteGroup(Me)), System.Collections.ObjectModel.Collection(Of C1.Win.C1Tile.Tile)).Add(DirectCast(GetTile3(Me), C1.Win.C1Tile.Tile))
        '
        'Tiles
        '
        ApplyResourceText(resources, GetTile1(Me), GetItemByIndex(75936))
        SetTileName(GetTile1(Me), GetItemByIndex(75936))
        SetTileVisible(GetTile1(Me), False)
        ApplyResourceText(resources, GetTile2(Me), GetItemByIndex(75966))
        SetTileName(GetTile2(Me), GetItemByIndex(75966))
        SetTileVisible(GetTile2(Me), False)
        ApplyResourceText(resources, GetTile3(Me), GetItemByIndex(75996))
        SetTileName(GetTile3(Me), GetItemByIndex(75996))
        SetTileVisible(GetTile3(Me), False)
        '
        'Subgroup template
        '
        ApplyResourceText(resources, GetSubgroupTemplate(Me), GetItemByIndex(223520))
        SetTemplateDescription(GetSubgroupTemplate(Me), GetItemByIndex(223556))
        SetChildSpacing(PanelElementTileBackground3, 8)
        SetForeColorSelector(TextElement2, C1.Win.C1Tile.ForeColorSelector.ForeColor)
        DirectCast(GetPanelChildren(PanelElementTileBackground2), System.Collections.ObjectModel.Collection(Of C1.Win.C1Tile.BaseElement)).Add(DirectCast(PanelElementTileBackground3, C1.Win.C1Tile.BaseElement))
        DirectCast(GetPanelChildren(PanelElementTileBackground2), System.Collections.ObjectModel.Collection(Of C1.Win.C1Tile.BaseElement)).Add(DirectCast(TextElement2, C1.Win.C1Tile.BaseElement))
        SetChildSpacing(PanelElementTileBackground2, 8)
        DirectCast(GetTemplateElements(GetSubgroupTemplate(Me)), System.Collections.ObjectModel.Collection(Of C1.Win.C1Tile.BaseElement)).Add(DirectCast(PanelElementTileBackground2, C1.Win.C1Tile.BaseElement))
        SetTemplateEnabled(GetSubgroupTemplate(Me), False)
        SetTemplateName(GetSubgroupTemplate(Me), GetItemByIndex(223520))
        '
        'Map image template
        '
        SetTemplateDescription(GetMapImageTemplate(Me), GetItemByIndex(223576))
        SetElementAlignment(PanelElementMoreTasks, System.Drawing.ContentAlignment.MiddleLeft)
        SetImageColumnIndex(imageElementButtonIcon, 10)
        SetColumnIndexSelector(imageElementButtonIcon, C1.Win.C1Tile.IntValueSelector.IntValue)
        SetImageSelector(imageElementButtonIcon, C1.Win.C1Tile.ImageSelector.Symbol)
        SetElementAlignment(TextElementButtonText, System.Drawing.ContentAlignment.TopLeft)
        DirectCast(GetPanelChildren(PanelElementMoreTasks), System.Collections.ObjectModel.Collection(Of C1.Win.C1Tile.BaseElement)).Add(DirectCast(imageElementButtonIcon, C1.Win.C1Tile.BaseElement))
        DirectCast(GetPanelChildren(PanelElementMoreTasks), System.Collections.ObjectModel.Collection(Of C1.Win.C1Tile.BaseElement)).Add(DirectCast(TextElementButtonText, C1.Win.C1Tile.BaseElement))
        SetChildSpacing(PanelElementMoreTasks, 13)
        ApplyResourceText(resources, PanelElementMoreTasks, GetItemByIndex(223590))
        DirectCast(GetTemplateElements(GetMapImageTemplate(Me)), System.Collections.ObjectModel.Collection(Of C1.Win.C1Tile.BaseElement)).Add(DirectCast(PanelElementMoreTasks, C1.Win.C1Tile.BaseElement))
        SetTemplateName(GetMapImageTemplate(Me), GetItemByIndex(223620))
        '
        'OpenFileDialog
        '
        SetFileName(GetOpenFileDialog(Me), GetItemByIndex(5114))
        '
        'Panel1
        '
        ApplyResourceText(resources, GetPanel1(Me), GetItemByIndex(79916))
        SetControlName(GetPanel1(Me), GetItemByIndex(79916))
        '
        'PMTMain
        '
        ApplyResourceText(resources, Me, GetItemByIndex(223652))
        SetAutoScaleMode(Me, System.Windows.Forms.AutoScaleMode.Font)
        AddControlToCollection(GetChildControls(Me), GetSizerControl(Me))
        SetComponentName(Me, GetItemByIndex(223666))
        ResumeControlLayout(GetContextMenu(Me), False)
        EndInitialize(GetSizerControl(Me))
        ResumeSizerLayout(GetSizerControl(Me), False)
        ResumeContainerLayout(Me, False)
    End Sub
    Friend WithEvents ContextMenuStripMain As System.Windows.Forms.ContextMenuStrip
End Class
End Namespace
