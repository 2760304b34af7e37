Imports C1.Win.C1Tile
Imports C1.Win.C1Sizer

Namespace Helpers
''' <summary>
''' Helpers of the launcher's tile control and sizer, written once here like the other helper
''' pieces.
''' </summary>
Partial Module FlexGridHelpers

    Friend Function GetTileGroups(ByVal tiles As Object) As GroupCollection
        Return DirectCast(tiles, C1TileControl).Groups
    End Function

    Friend Function GetTemplates(ByVal tiles As Object) As TemplateCollection
        Return DirectCast(tiles, C1TileControl).Templates
    End Function

    Friend Function GetDefaultTemplate(ByVal tiles As Object) As Template
        Return DirectCast(tiles, C1TileControl).DefaultTemplate
    End Function

    Friend Function GetGroupTiles(ByVal group As Object) As TileCollection
        Return DirectCast(group, Group).Tiles
    End Function

    Friend Function GetTemplateElements(ByVal template As Object) As ElementCollection
        Return DirectCast(template, Template).Elements
    End Function

    Friend Function GetPanelChildren(ByVal panel As Object) As ElementCollection
        Return DirectCast(panel, PanelElement).Children
    End Function

    Friend Function GetTileText(ByVal tile As Object) As Object
        Return DirectCast(tile, Tile).Text
    End Function

    Friend Sub SetTileAllowChecking(ByVal tiles As Object, ByVal value As Boolean)
        DirectCast(tiles, C1TileControl).AllowChecking = value
    End Sub

    Friend Sub SetSwipeDistance(ByVal tiles As Object, ByVal value As Integer)
        DirectCast(tiles, C1TileControl).SwipeDistance = value
    End Sub

    Friend Sub SetSwipeRearrangeDistance(ByVal tiles As Object, ByVal value As Integer)
        DirectCast(tiles, C1TileControl).SwipeRearrangeDistance = value
    End Sub

    Friend Sub SetTileBackColor(ByVal tiles As Object, ByVal value As Color)
        DirectCast(tiles, C1TileControl).TileBackColor = value
    End Sub

    Friend Sub SetCheckBackColor(ByVal tiles As Object, ByVal value As Color)
        DirectCast(tiles, C1TileControl).CheckBackColor = value
    End Sub

    Friend Sub SetHotBackColor(ByVal tiles As Object, ByVal value As Color)
        DirectCast(tiles, C1TileControl).HotBackColor = value
    End Sub

    Friend Sub SetHotCheckBackColor(ByVal tiles As Object, ByVal value As Color)
        DirectCast(tiles, C1TileControl).HotCheckBackColor = value
    End Sub

    Friend Sub SetGroupForeColor(ByVal tiles As Object, ByVal value As Color)
        DirectCast(tiles, C1TileControl).GroupForeColor = value
    End Sub

    Friend Sub SetTileBorderColor(ByVal tiles As Object, ByVal value As Color)
        DirectCast(tiles, C1TileControl).TileBorderColor = value
    End Sub

    Friend Sub SetTileSpacing(ByVal tiles As Object, ByVal value As Integer)
        DirectCast(tiles, C1TileControl).CellSpacing = value
    End Sub

    Friend Sub SetGroupPadding(ByVal tiles As Object, ByVal value As Padding)
        DirectCast(tiles, C1TileControl).GroupPadding = value
    End Sub

    Friend Sub SetGroupTextX(ByVal tiles As Object, ByVal value As Integer)
        DirectCast(tiles, C1TileControl).GroupTextX = value
    End Sub

    Friend Sub SetGroupFont(ByVal tiles As Object, ByVal value As Font)
        DirectCast(tiles, C1TileControl).GroupFont = value
    End Sub

    Friend Function GetTileCellWidth(ByVal tiles As Object) As Integer
        Return DirectCast(tiles, C1TileControl).CellWidth
    End Function

    Friend Sub SetTileCellWidth(ByVal tiles As Object, ByVal value As Integer)
        DirectCast(tiles, C1TileControl).CellWidth = value
    End Sub

    Friend Function GetTileCellHeight(ByVal tiles As Object) As Integer
        Return DirectCast(tiles, C1TileControl).CellHeight
    End Function

    Friend Sub SetTileCellHeight(ByVal tiles As Object, ByVal value As Integer)
        DirectCast(tiles, C1TileControl).CellHeight = value
    End Sub

    Friend Sub SetGroupName(ByVal group As Object, ByVal value As Object)
        DirectCast(group, Group).Name = CStr(value)
    End Sub

    Friend Sub SetTileName(ByVal tile As Object, ByVal value As Object)
        DirectCast(tile, Tile).Name = CStr(value)
    End Sub

    Friend Sub SetTileVisible(ByVal tile As Object, ByVal value As Boolean)
        DirectCast(tile, Tile).Visible = value
    End Sub

    Friend Sub SetTileElementBackColor(ByVal tile As Object, ByVal value As Color)
        DirectCast(tile, Tile).BackColor = value
    End Sub

    Friend Sub SetTileForeColor(ByVal tile As Object, ByVal value As Color)
        DirectCast(tile, Tile).ForeColor = value
    End Sub

    Friend Sub SetTemplateName(ByVal template As Object, ByVal value As Object)
        DirectCast(template, Template).Name = CStr(value)
    End Sub

    Friend Sub SetTemplateDescription(ByVal template As Object, ByVal value As Object)
        DirectCast(template, Template).Description = CStr(value)
    End Sub

    Friend Sub SetTemplateEnabled(ByVal template As Object, ByVal value As Boolean)
    End Sub

    Friend Sub SetElementAlignment(ByVal element As Object, ByVal value As ContentAlignment)
        DirectCast(element, BaseElement).Alignment = value
    End Sub

    Friend Sub SetForeColorSelector(ByVal element As Object, ByVal value As ForeColorSelector)
        DirectCast(element, BaseElement).ForeColorSelector = value
    End Sub

    Friend Sub SetChildSpacing(ByVal panel As Object, ByVal value As Integer)
        DirectCast(panel, PanelElement).ChildSpacing = value
    End Sub

    Friend Sub SetPanelOrientation(ByVal panel As Object, ByVal value As LayoutOrientation)
        DirectCast(panel, PanelElement).Orientation = value
    End Sub

    Friend Sub SetTextSelector(ByVal element As Object, ByVal value As TextSelector)
        DirectCast(element, TextElement).TextSelector = value
    End Sub

    Friend Sub SetTextElementFontSize(ByVal element As Object, ByVal value As Single)
        DirectCast(element, TextElement).FontSize = value
    End Sub

    Friend Sub SetImageSelector(ByVal element As Object, ByVal value As ImageSelector)
        DirectCast(element, ImageElement).ImageSelector = value
    End Sub

    Friend Sub SetImageColumnIndex(ByVal element As Object, ByVal value As Integer)
    End Sub

    Friend Sub SetColumnIndexSelector(ByVal element As Object, ByVal value As IntValueSelector)
    End Sub

    Friend Function GetSizerGradient(ByVal sizer As Object) As Object
        Return DirectCast(sizer, C1Sizer).Gradient
    End Function

    Friend Sub SetGradientBlend(ByVal gradient As Object, ByVal value As Drawing2D.Blend)
        gradient.Blend = value
    End Sub

    Friend Sub SetGradientMode(ByVal gradient As Object, ByVal value As GradientMode)
        gradient.Mode = value
    End Sub

    Friend Sub SetSizerGridDefinition(ByVal sizer As Object, ByVal value As Object)
        DirectCast(sizer, C1Sizer).GridDefinition = CStr(value)
    End Sub

    Friend Sub SuspendSizerLayout(ByVal sizer As Object)
        DirectCast(sizer, Control).SuspendLayout()
    End Sub

    Friend Sub ResumeSizerLayout(ByVal sizer As Object, ByVal performLayout As Boolean)
        DirectCast(sizer, Control).ResumeLayout(performLayout)
    End Sub

End Module
End Namespace
