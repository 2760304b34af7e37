' Draws a fixed three-node diagram on the form's AddFlow control and lets a left click on one
' caption switch its text and a shared flag. BuildFlowDiagram clears the control, writes node
' positions into the shared size table, then reads them back to place each node with a top and a
' bottom caption, and finally links the nodes. HandleDiagramMouseDown reacts only to a caption
' whose tag is 2 or more. It flips that caption's text between two localized strings, stores the
' choice in _isDragging and then calls DatenAufbau. BuildFlowDiagram picks the third node's bottom
' text from _isDragging, so a rebuild shows the state last chosen by a click.
Imports Lassalle.Flow

Namespace PMT
Partial Public Class ExportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set only by HandleDiagramMouseDown and read by BuildFlowDiagram: False gives the third
    ''' node's bottom caption text 113518, True gives 113510.
    ''' </summary>
    Private _isDragging As Boolean

    Public Sub BuildFlowDiagram()
        Dim x As Single
        Dim y As Single
        Dim w As Single
        Dim h As Single
        Dim l As Single
        Dim offX As Single
        Dim offY As Single
        Dim n1 As Node
        Dim n2 As Node
        Dim n3 As Node
        Dim LK As Lassalle.Flow.Link
        Dim capTop As Lassalle.Flow.Caption
        Dim capBottom As Lassalle.Flow.Caption

        ' Cleared before anything is added, so each call starts from an empty control.
        ClearFlow(GetAddFlow1(Me))
        ' Node width and height; l is the caption height, so the two captions at y and y + 19
        ' together fill the 38-unit node height.
        w = 64
        h = 38
        l = 19
        ' Zero offsets leave positions equal to the table values; the first node lands at (185 -
        ' 0, 37 - 0) = (185, 37).
        offX = 0
        offY = 0

        ' Each row of the size table is a node number, with column 1 as x and column 2 as y; the
        ' node blocks below read these same cells back.
        SetSizeValue(Geometry.UiDefaults.Sizes, 1, 1, 185)
        SetSizeValue(Geometry.UiDefaults.Sizes, 1, 2, 37)
        SetSizeValue(Geometry.UiDefaults.Sizes, 2, 1, 17)
        SetSizeValue(Geometry.UiDefaults.Sizes, 2, 2, 172)
        SetSizeValue(Geometry.UiDefaults.Sizes, 3, 1, 167)
        SetSizeValue(Geometry.UiDefaults.Sizes, 3, 2, 172)

        Dim flow As Object = GetAddFlow1(Me)
        ' The node model's shape family is set again before each node is created, at this point
        ' and after each node's captions.
        SetNodeShapeFamily(GetNodeModel(flow), CType(1, ShapeFamily))

        ' First node
        x = CSng(GetSizeValue(Geometry.UiDefaults.Sizes, 1, 1) - offX)
        y = CSng(GetSizeValue(Geometry.UiDefaults.Sizes, 1, 2) - offY)
        n1 = New Node(x, y, w, h, "", CType(GetAddFlow1(Me), AddFlow))
        SetItemSelectable(n1, False)
        AddFlowNode(GetAddFlow1(Me), n1)

        Dim cp1 As New Lassalle.Flow.Caption(x, y, w, l, CStr(GetLocalizedString(110842)), n1, CType(GetAddFlow1(Me), AddFlow))
        SetCaptionShapeFamily(cp1, CType(1, ShapeFamily))
        SetItemDrawColor(cp1, TransparentColor())
        SetItemFillColor(cp1, LightCyanColor())
        SetCaptionDock(cp1, DockStyle.Top)
        SetItemSelectable(cp1, False)
        ' Caption tags decide click handling: tag 0 or 1 is ignored by HandleDiagramMouseDown, and
        ' only tag 2 (capBottom) toggles. cp3 and capTop are given no tag here.
        SetItemTag(cp1, 0)
        AddFlowCaption(GetAddFlow1(Me), cp1)

        Dim cp2 As New Lassalle.Flow.Caption(x, y + l, w, l, CStr(GetLocalizedString(113496)), n1, CType(GetAddFlow1(Me), AddFlow))
        SetCaptionShapeFamily(cp2, CType(1, ShapeFamily))
        SetItemDrawColor(cp2, TransparentColor())
        SetItemFillColor(cp2, AlternateFillColor())
        SetCaptionDock(cp2, DockStyle.Bottom)
        SetItemSelectable(cp2, False)
        SetItemTag(cp2, 0)
        AddFlowCaption(GetAddFlow1(Me), cp2)

        SetNodeShapeFamily(GetNodeModel(flow), CType(1, ShapeFamily))

        ' Second node
        x = CSng(GetSizeValue(Geometry.UiDefaults.Sizes, 2, 1) - offX)
        y = CSng(GetSizeValue(Geometry.UiDefaults.Sizes, 2, 2) - offY)
        n2 = New Node(x, y, w, h, "", CType(GetAddFlow1(Me), AddFlow))
        SetItemSelectable(n2, False)
        AddFlowNode(GetAddFlow1(Me), n2)

        Dim cp3 As New Lassalle.Flow.Caption(x, y, w, l, CStr(GetLocalizedString(110900)), n2, CType(GetAddFlow1(Me), AddFlow))
        SetCaptionShapeFamily(cp3, CType(1, ShapeFamily))
        SetItemDrawColor(cp3, TransparentColor())
        SetItemFillColor(cp3, LightCyanColor())
        SetCaptionDock(cp3, DockStyle.Top)
        SetItemSelectable(cp3, False)
        AddFlowCaption(GetAddFlow1(Me), cp3)

        Dim cp4 As New Lassalle.Flow.Caption(x, y + l, w, l, CStr(GetLocalizedString(113496)), n2, CType(GetAddFlow1(Me), AddFlow))
        SetCaptionShapeFamily(cp4, CType(1, ShapeFamily))
        SetItemDrawColor(cp4, TransparentColor())
        SetItemFillColor(cp4, WhiteColor())
        SetCaptionDock(cp4, DockStyle.Bottom)
        SetItemSelectable(cp4, False)
        SetItemTag(cp4, 1)
        AddFlowCaption(GetAddFlow1(Me), cp4)

        SetNodeShapeFamily(GetNodeModel(flow), CType(1, ShapeFamily))

        ' Third node
        x = CSng(GetSizeValue(Geometry.UiDefaults.Sizes, 3, 1) - offX)
        y = CSng(GetSizeValue(Geometry.UiDefaults.Sizes, 3, 2) - offY)
        n3 = New Node(x, y, w, h, "", CType(GetAddFlow1(Me), AddFlow))
        SetItemSelectable(n3, False)
        AddFlowNode(GetAddFlow1(Me), n3)

        capTop = New Lassalle.Flow.Caption(x, y, w, l, CStr(GetLocalizedString(113530)), n3, CType(GetAddFlow1(Me), AddFlow))
        SetCaptionShapeFamily(capTop, CType(1, ShapeFamily))
        SetItemDrawColor(capTop, TransparentColor())
        SetItemFillColor(capTop, LightPinkColor())
        SetCaptionDock(capTop, DockStyle.Top)
        SetItemSelectable(capTop, False)
        AddFlowCaption(GetAddFlow1(Me), capTop)

        capBottom = New Lassalle.Flow.Caption(x, y + l, w, l, CStr(GetLocalizedString(113510)), n3, CType(GetAddFlow1(Me), AddFlow))
        ' The text passed to the constructor is replaced, so the flag alone decides what the
        ' caption shows after a rebuild.
        If Not _isDragging Then
            SetItemText(capBottom, GetLocalizedString(113518))
        Else
            SetItemText(capBottom, GetLocalizedString(113510))
        End If
        SetCaptionShapeFamily(capBottom, CType(1, ShapeFamily))
        SetItemDrawColor(capBottom, TransparentColor())
        SetItemFillColor(capBottom, WhiteColor())
        SetCaptionDock(capBottom, DockStyle.Bottom)
        SetItemSelectable(capBottom, False)
        SetItemTag(capBottom, 2)
        AddFlowCaption(GetAddFlow1(Me), capBottom)

        ' Links
        LK = New Lassalle.Flow.Link(n1, n2, "", CType(GetAddFlow1(Me), AddFlow))
        SetItemSelectable(LK, False)
        AddFlowLink(GetAddFlow1(Me), LK)

        LK = New Lassalle.Flow.Link(n2, n1, "", CType(GetAddFlow1(Me), AddFlow))
        SetItemSelectable(LK, False)
        AddFlowLink(GetAddFlow1(Me), LK)

        LK = New Lassalle.Flow.Link(n3, n1, "", CType(GetAddFlow1(Me), AddFlow))
        SetItemSelectable(LK, False)
        AddFlowLink(GetAddFlow1(Me), LK)

        LK = New Lassalle.Flow.Link(n3, n2, "", CType(GetAddFlow1(Me), AddFlow))
        SetItemSelectable(LK, False)
        AddFlowLink(GetAddFlow1(Me), LK)
    End Sub

    ''' <summary>
    ''' Left clicks that hit no caption, or a caption tagged below 2, return early and skip
    ''' DatenAufbau; any other mouse button goes straight to DatenAufbau.
    ''' </summary>
    Private Sub HandleDiagramMouseDown(ByVal a As Object, ByVal b As System.Windows.Forms.MouseEventArgs) Handles AddFlow1.MouseDown
        Dim cp As Lassalle.Flow.Caption
        Dim ecf As Integer
        Dim knopf As MouseButtons

        knopf = GetMouseButton(b)
        If knopf = MouseButtons.Left Then
            If GetHitItem(GetAddFlow1(Me)) Is Nothing Then
                Exit Sub
            End If

            cp = TryCast(GetHitItem(GetAddFlow1(Me)), Lassalle.Flow.Caption)
            If cp Is Nothing Then
                Exit Sub
            End If
            ' A caption with no tag set is converted by ToIntegerValue before the check against 2.
            ecf = ToIntegerValue(GetItemTag(cp))
            If ecf < 2 Then
                Exit Sub
            End If

            ecf = 2
            If ecf = 2 Then
                ' If the caption does not show text 113510 yet, it switches to it and the flag
                ' becomes True; otherwise it goes back to text 113518 and the flag becomes False.
                If CompareStrings(GetItemText(cp), GetLocalizedString(113510), False) <> 0 Then
                    SetItemText(cp, GetLocalizedString(113510))
                    _isDragging = True
                Else
                    SetItemText(cp, GetLocalizedString(113518))
                    _isDragging = False
                End If
            End If

            ' The selection is emptied after the toggle, so the clicked caption is not left
            ' selected.
            ClearItemList(CType(GetAddFlow1(Me), AddFlow).SelectedItems)
        End If

        ' Runs after a toggle and after any click that is not a left click.
        DatenAufbau()
    End Sub

End Class
End Namespace
