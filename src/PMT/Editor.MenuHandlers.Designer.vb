Namespace PMT
Partial Class Editor
    Inherits System.Windows.Forms.Form

    Private ScoreTable(30, 10) As Single
    Private CellSizes(900, 10) As Single
    Private Labels(30) As String
    Private Counters(30) As Long
    Private Identifiers(30) As Integer
    Private Offsets(30) As Integer
    Private Lengths(30) As Integer

    Private Sub OnInsertArrowMenuClick(ByVal a As Object, ByVal b As System.EventArgs) Handles InsertArrowMenuItem.Click
        If InsertArrowToolStripMenuItem.Checked Then
            InsertArrowToolStripMenuItem.Checked = False
            ToolStripButton4.Checked = False
        Else
            InsertArrowToolStripMenuItem.Checked = True
            ToolStripButton4.Checked = True
        End If
        InsertNodeToolStripMenuItem.Checked = False
        ToolStripButton2.Checked = False
        ToolStripButton3.Checked = False
    End Sub

    Private Sub OnDeleteArrowClick(a As Object, b As EventArgs) Handles DeleteArrowMenuItem.Click

            DeleteSelectedItems(Nothing, Nothing)

    End Sub

    Private Sub OnLargerClick(ByVal a As Object, ByVal b As System.EventArgs) Handles LargerMenuItem.Click

            OnZoomInClick(Nothing, Nothing)

    End Sub

    Private Sub OnSmallerClick(a As Object, b As EventArgs) Handles SmallerMenuItem.Click

            OnZoomOutClick(Nothing, Nothing)

    End Sub

    Private Sub OnNormalSizeClick(a As Object, b As EventArgs) Handles NormalMenuItem.Click

            OnResetZoomClick(Nothing, Nothing)

    End Sub

    Private Sub OnFitClick(a As Object, b As EventArgs) Handles FitMenuItem.Click

            ArrangeNodes(Nothing, Nothing)

    End Sub

    Private Sub OnPrintClick(ByVal a As System.Object, ByVal b As System.EventArgs) Handles PrintMenuItem.Click

            SaveChartAsImage(Nothing, Nothing)

    End Sub

#Region "Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        Dim fontName As String
        Dim itemCount As Integer

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        JoinDesignerNames()

        Dim menu_Zoom_Item As ToolStripMenuItem

        Try

            menu_Zoom_Item = New ToolStripMenuItem()
            With menu_Zoom_Item
                .Text = "&Tỉ lệ"
                .Font = New System.Drawing.Font(.Font.Name, .Font.Size + 2.0F,
                    .Font.Style, .Font.Unit)
                AddHandler menu_Zoom_Item.Click, New EventHandler(AddressOf OnHelpRequested)
            End With
            itemCount = MenuStrip1.Items.Count
            MenuStrip1.Items.Insert(itemCount - 1, menu_Zoom_Item)

        Catch x As System.Exception
        End Try

        NewToolStripMenuItem.Text = ResourceKeys.CellText.NewItem
        PrintToolStripMenuItem.Text = ResourceKeys.CellText.Print
        PrintToolStripMenuItem1.Text = ResourceKeys.CellText.Print
        BackToolStripMenuItem.Text = ResourceKeys.CellText.Back
        ViewToolStripMenuItem.Text = ResourceKeys.CellText.View
        HelpToolStripMenuItem.Text = ResourceKeys.CellText.Help
        EditToolStripMenuItem.Text = ResourceKeys.CellText.Edit
        InsertNodeToolStripMenuItem.Text = ResourceKeys.CellText.InsertNode
        InsertArrowToolStripMenuItem.Text = ResourceKeys.CellText.InsertArrow
        DeleteNodeToolStripMenuItem.Text = ResourceKeys.CellText.DeleteNode
        LargerToolStripMenuItem.Text = ResourceKeys.CellText.Larger
        SmallerToolStripMenuItem.Text = ResourceKeys.CellText.Smaller
        CustomizeToolStripMenuItem.Text = ResourceKeys.CellText.Customize
        NormalToolStripMenuItem.Text = ResourceKeys.CellText.Normal

        ToolStripButton1.ToolTipText = ResourceKeys.CellText.NewItem
        ToolStripButton2.ToolTipText = ResourceKeys.CellText.InsertNode
        ToolStripButton3.ToolTipText = ResourceKeys.CellText.DeleteNode
        ToolStripButton4.ToolTipText = ResourceKeys.CellText.InsertArrow
        ToolStripButton6.ToolTipText = ResourceKeys.CellText.Larger
        ToolStripButton7.ToolTipText = ResourceKeys.CellText.Smaller
        ToolStripButton8.ToolTipText = ResourceKeys.CellText.Normal
        ToolStripButton11.ToolTipText = ResourceKeys.CellText.Customize
        ToolStripButton10.ToolTipText = ResourceKeys.CellText.ButtonTenText
        ToolStripButton9.ToolTipText = ResourceKeys.CellText.Back

        fontName = CStr(GetResourceByIndex(52598))
        If Not IsFontAvailable(fontName) Then
            ToolStripButton1.Font = New System.Drawing.Font(CStr(GetResourceByIndex(55020)), 32.0F, System.Drawing.FontStyle.Regular)
            ToolStripButton1.Text = CStr(GetResourceByIndex(7656))
            ToolStripButton2.Font = New System.Drawing.Font(CStr(GetResourceByIndex(55020)), 36.0F, System.Drawing.FontStyle.Regular)
            ToolStripButton2.Text = Chr(163)
            ToolStripButton3.Font = New System.Drawing.Font(CStr(GetResourceByIndex(55020)), 28.0F, System.Drawing.FontStyle.Regular)
            ToolStripButton3.Text = CStr(GetResourceByIndex(41182))
            ToolStripButton4.Font = New System.Drawing.Font(CStr(GetResourceByIndex(55046)), 32.0F, System.Drawing.FontStyle.Regular)
            ToolStripButton4.Text = CStr(GetResourceByIndex(36556))
            ToolStripButton6.Font = New System.Drawing.Font(CStr(GetResourceByIndex(20818)), 32.0F, System.Drawing.FontStyle.Regular)
            ToolStripButton6.Text = CStr(GetResourceByIndex(50796))
            ToolStripButton7.Font = New System.Drawing.Font(CStr(GetResourceByIndex(20818)), 32.0F, System.Drawing.FontStyle.Regular)
            ToolStripButton7.Text = CStr(GetResourceByIndex(33012))
            ToolStripButton9.Font = New System.Drawing.Font(CStr(GetResourceByIndex(55020)), 32.0F, System.Drawing.FontStyle.Regular)
            ToolStripButton9.Text = CStr(GetResourceByIndex(55072))
            ToolStripButton8.Visible = False
            ToolStripButton10.Font = New System.Drawing.Font(CStr(GetResourceByIndex(55078)), 32.0F, System.Drawing.FontStyle.Regular)
            ToolStripButton10.Text = Chr(159)
            ToolStripButton11.Font = New System.Drawing.Font(CStr(GetResourceByIndex(55046)), 32.0F, System.Drawing.FontStyle.Regular)
            ToolStripButton11.Text = CStr(GetResourceByIndex(55098))
        End If
    End Sub

#End Region

End Class
End Namespace
