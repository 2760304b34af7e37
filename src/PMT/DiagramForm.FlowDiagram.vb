' Builds a three-node flow diagram in AddFlow1 and turns left clicks on its two tagged bottom
' captions into toggles of the form flags ColumnCount and HasOverride. BuildDiagram clears the
' control, writes fixed coordinates into Geometry.UiDefaults.Sizes and reads them back to place
' each node. It docks a top and a bottom caption onto each node and joins the nodes with four
' fixed links, with the flags choosing the starting caption texts. The mouse handler flips a
' caption's text together with its flag and then calls DatenAufbau. The remaining handlers refresh
' grid layouts, run example 5 and save to a file chosen in a dialog.
Imports Lassalle.Flow

Namespace PMT
Partial Public Class DiagramForm
    Inherits Form

    ''' <summary>
    ''' Set to 1 or 2 by the Tag 1 toggle; BuildDiagram treats any value above 1 as the 113510 state
    ''' and 0 or 1 as 113518.
    ''' </summary>
    Dim ColumnCount As Integer

    ''' <summary>
    ''' Drives the Tag 2 caption: True shows resource 113510, False shows 113518.
    ''' </summary>
    Dim HasOverride As Boolean

    ''' <summary>
    ''' Preloads the save dialog's file name; an empty value leaves the name blank.
    ''' </summary>
    Dim SelectedFilePath As String

    ''' <summary>
    ''' Each node is nteb by Y (64 by 38) and each caption nteb by ntem (64 by 19), so the two
    ''' docked captions fill a node's height exactly (19 + 19 = 38); gx and gy are 0, so node
    ''' positions equal the table values.
    ''' </summary>
    Sub BuildDiagram()

        Dim ntem As Single
        Dim Y As Single
        Dim nteb As Single
        Dim gx As Single
        Dim gy As Single
        Dim px As Single
        Dim py As Single

        Dim ng, nx, ny As Node

        Dim Lv As Link

        Dim ny1, ny2 As Caption

        ' Clearing first keeps repeated calls from stacking duplicate nodes and links.
        AddFlow1.Clear()

        nteb = 64
        Y = 38
        ntem = 19
        gx = 0
        gy = 0

        ' Row 1 places ng, row 2 nx and row 3 ny, with column 1 as x and column 2 as y, so the
        ' nodes land at (185,37), (17,162) and (167,162), overwriting any earlier table values.
        Geometry.UiDefaults.Sizes(1, 1) = 185
        Geometry.UiDefaults.Sizes(1, 2) = 37
        Geometry.UiDefaults.Sizes(2, 1) = 17
        Geometry.UiDefaults.Sizes(2, 2) = 162
        Geometry.UiDefaults.Sizes(3, 1) = 167
        Geometry.UiDefaults.Sizes(3, 2) = 162

        AddFlow1.NodeModel.Shape = ShapeFamily.Rectangle

        px = Geometry.UiDefaults.Sizes(1, 1) - gx
        py = Geometry.UiDefaults.Sizes(1, 2) - gy

        ng = New Node(px, py, nteb, Y, CStr(GetResourceObject(2248)), AddFlow1)

        ng.Selectable = False

        AddFlow1.AddNode(ng)

        Dim ng1 As Caption = New Caption(px, py, nteb, ntem, CStr(GetResourceObject(110842)), ng, AddFlow1)

        ng1.Shape = ShapeFamily.Rectangle
        ng1.DrawColor = Color.Transparent
        ng1.FillColor = Color.LightCyan

        ng1.Dock = DockStyle.Top

        AddFlow1.AddCaption(ng1)

        Dim ng2 As Caption = New Caption(px, py + ntem, nteb, ntem, CStr(GetResourceObject(113496)), ng, AddFlow1)

        ng2.Shape = ShapeFamily.Rectangle
        ng2.DrawColor = Color.Transparent
        ng2.FillColor = Color.AliceBlue

        ng2.Dock = DockStyle.Bottom

        AddFlow1.AddCaption(ng2)

        AddFlow1.NodeModel.Shape = ShapeFamily.Rectangle

        px = Geometry.UiDefaults.Sizes(2, 1) - gx
        py = Geometry.UiDefaults.Sizes(2, 2) - gy

        nx = New Node(px, py, nteb, Y, CStr(GetResourceObject(2248)), AddFlow1)

        nx.Selectable = False

        AddFlow1.AddNode(nx)

        Dim nx1 As Caption = New Caption(px, py, nteb, ntem, CStr(GetResourceObject(110900)), nx, AddFlow1)

        nx1.Shape = ShapeFamily.Rectangle
        nx1.DrawColor = Color.Transparent
        nx1.FillColor = Color.LightCyan

        nx1.Dock = DockStyle.Top
        nx1.Selectable = False

        AddFlow1.AddCaption(nx1)

        ' The constructor text is replaced straight away, so the caption's state follows
        ' ColumnCount rather than this argument.
        Dim nx2 As Caption = New Caption(px, py + ntem, nteb, ntem, CStr(GetResourceObject(113510)), nx, AddFlow1)

        If (ColumnCount > 1) Then
            nx2.Text = CStr(GetResourceObject(113510))
        Else
            nx2.Text = CStr(GetResourceObject(113518))
        End If

        nx2.Shape = ShapeFamily.Rectangle
        nx2.DrawColor = Color.Transparent
        nx2.FillColor = Color.White

        nx2.Dock = DockStyle.Bottom
        nx2.Selectable = False
        ' OnDiagramMouseDown uses this tag to recognise the ColumnCount toggle; Tag 2 below marks
        ' the HasOverride toggle.
        nx2.Tag = 1

        AddFlow1.AddCaption(nx2)

        AddFlow1.NodeModel.Shape = ShapeFamily.Rectangle

        px = Geometry.UiDefaults.Sizes(3, 1) - gx
        py = Geometry.UiDefaults.Sizes(3, 2) - gy

        ny = New Node(px, py, nteb, Y, CStr(GetResourceObject(2248)), AddFlow1)

        ny.Selectable = False

        AddFlow1.AddNode(ny)

        ny1 = New Caption(px, py, nteb, ntem, CStr(GetResourceObject(113530)), ny, AddFlow1)

        ny1.Shape = ShapeFamily.Rectangle
        ny1.DrawColor = Color.Transparent
        ny1.FillColor = Color.LightPink

        ny1.Dock = DockStyle.Top
        ny1.Selectable = False

        AddFlow1.AddCaption(ny1)

        ny2 = New Caption(px, py + ntem, nteb, ntem, CStr(GetResourceObject(113510)), ny, AddFlow1)

        If HasOverride Then
            ny2.Text = CStr(GetResourceObject(113510))
        Else
            ny2.Text = CStr(GetResourceObject(113518))
        End If

        ny2.Shape = ShapeFamily.Rectangle
        ny2.DrawColor = Color.Transparent
        ny2.FillColor = Color.White

        ny2.Dock = DockStyle.Bottom
        ny2.Selectable = False
        ny2.Tag = 2

        AddFlow1.AddCaption(ny2)

        ' ng and nx link both ways, while ny only links out to ng and nx; links are not
        ' selectable, so clicks on them do nothing.
        Lv = New Link(ng, nx, "", AddFlow1)
        AddFlow1.AddLink(Lv)
        Lv.Selectable = False

        Lv = New Link(nx, ng, "", AddFlow1)
        AddFlow1.AddLink(Lv)
        Lv.Selectable = False

        Lv = New Link(ny, ng, "", AddFlow1)
        AddFlow1.AddLink(Lv)
        Lv.Selectable = False

        Lv = New Link(ny, nx, "", AddFlow1)
        AddFlow1.AddLink(Lv)
        Lv.Selectable = False

    End Sub

    Private Sub OnDiagramMouseDown(sender As Object, e As MouseEventArgs) Handles AddFlow1.MouseDown

        Dim Pic As Caption

        Dim aux As Integer
        Dim button As MouseButtons

        button = e.Button

        If button = MouseButtons.Left Then

            ' A left click on empty space returns here, so DatenAufbau does not run.
            If AddFlow1.PointedItem Is Nothing Then Exit Sub

            Pic = TryCast(AddFlow1.PointedItem, Caption)

            ' Tag links a caption to its toggle; untagged captions and other items give 0 and match no case.
            If Pic IsNot Nothing Then aux = CInt(Pic.Tag)

            Select Case aux

                Case 1

                    ' The current text picks the direction: any text other than 113510 switches to
                    ' the two-column state and reinitialises through Fabrik2Init, and 113510
                    ' switches back to one column with no reset.
                    If Pic.Text <> CStr(GetResourceObject(113510)) Then
                        Pic.Text = CStr(GetResourceObject(113510))
                        ColumnCount = 2
                        Fabrik2Init()
                    Else
                        Pic.Text = CStr(GetResourceObject(113518))
                        ColumnCount = 1
                    End If

                Case 2

                    If Pic.Text <> CStr(GetResourceObject(113510)) Then
                        Pic.Text = CStr(GetResourceObject(113510))
                        HasOverride = True
                    Else
                        Pic.Text = CStr(GetResourceObject(113518))
                        HasOverride = False
                    End If

            End Select

            ' Clears any selection the click produced, so a toggle caption never stays
            ' highlighted.
            AddFlow1.SelectedItems.Clear()

        End If

        ' Reached after every left click on an item and after any other mouse button, which
        ' recomputes data even without a toggle.
        DatenAufbau()

    End Sub

    Private Sub OnTabControl3SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl3.SelectedIndexChanged
        InitializeGridLayouts(Nothing, Nothing)
    End Sub

    Private Sub OnSizeChanged(sender As Object, e As EventArgs) Handles MyBase.SizeChanged
        InitializeGridLayouts(Nothing, Nothing)
    End Sub

    Private Sub OnLoadCompleted(sender As Object, e As EventArgs)
        InitializeGridLayouts(Nothing, Nothing)
    End Sub

    Private Sub OnExample5Click(sender As Object, e As EventArgs) Handles Beispiel5ToolStripMenuItem.Click
        Beispiel(5)
    End Sub

    ''' <summary>
    ''' Sets all twelve Volumes entries with indices 1–3, 1–2 and 1–2 to 1, plus GainValues(2,1) to
    ''' (2,3); other entries, including any at index 0, keep their values.
    ''' </summary>
    Sub Fabrik2Init()

        Dim FU2002 As Integer
        Dim FU2057 As Integer
        Dim FU2055 As Integer

        For FU2002 = 1 To 3
            For FU2055 = 1 To 2
                For FU2057 = 1 To 2

                    Volumes(FU2002, FU2055, FU2057) = 1

                Next FU2057
            Next FU2055
        Next FU2002

        GainValues(2, 1) = 1

        GainValues(2, 2) = 1

        GainValues(2, 3) = 1

    End Sub

    ''' <summary>
    ''' The filter and default extension come from resources; Speichern receives the chosen full
    ''' path.
    ''' </summary>
    Private Sub OnSaveAsClick(sender As Object, e As System.EventArgs) Handles SpeichernToolStripMenuItem.Click

        Dim sfd As SaveFileDialog
        sfd = CType(SaveFileDialog1, SaveFileDialog)

        sfd.DefaultExt = CStr(GetResourceObject(113552))
        sfd.Filter = CStr(GetResourceObject(113562))
        sfd.Title = "Arbeit-Text-BTZ"

        If SelectedFilePath = "" Then
            sfd.FileName = ""
        Else
            sfd.FileName = SelectedFilePath
        End If

        ' Cancelling, or confirming an empty file name, returns without saving.
        If (sfd.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK) Then Exit Sub

        If Len(sfd.FileName) = 0 Then Exit Sub

        Speichern(sfd.FileName)

    End Sub

End Class
End Namespace
