Namespace PMT
''' <summary>
''' Accessors of Editor (the graph editor). The designer piece (PMT/Editor.vb) creates the
''' controls under English names (StationGrid, NewMenuItem…); the older field list
''' (PMT/Editor.Controls.Designer.vb) and the code use German and other English names.
''' JoinDesignerNames points each older field at the control the designer made; the names no
''' piece declares are properties over the designer's fields.
''' </summary>
Partial Public Class Editor

    Private Sub JoinDesignerNames()
        fgstation = StationGrid
        fgPuffer = PufferGrid
        NeuToolStripMenuItem = NewMenuItem
        BearbeitenToolStripMenuItem = EditMenuItem
        KnotenEinfügenToolStripMenuItem = InsertNodeMenuItem
        KnotenLöschenToolStripMenuItem = DeleteNodeMenuItem
        PfeilEinfügenToolStripMenuItem = InsertArrowMenuItem
        PfeilLöschenToolStripMenuItem = DeleteArrowMenuItem
        AnsichtToolStripMenuItem = ViewMenuItem
        GrößerToolStripMenuItem = LargerMenuItem
        VerkleinernToolStripMenuItem = SmallerMenuItem
        NormalToolStripMenuItem = NormalMenuItem
        AnpassenToolStripMenuItem = FitMenuItem
        DruckenToolStripMenuItem = PrintMenuItem
        DruckenToolStripMenuItem1 = PrintPreviewMenuItem
        HilfeToolStripMenuItem = HelpMenuItem
        ZurückToolStripMenuItem = BackMenuItem
        ToolStripStatusLabel1 = statusLabel
    End Sub

#Region "Code names"
    Friend Property NewToolStripMenuItem As ToolStripMenuItem
        Get
            Return NewMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            NewMenuItem = value
        End Set
    End Property

    Friend Property EditToolStripMenuItem As ToolStripMenuItem
        Get
            Return EditMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            EditMenuItem = value
        End Set
    End Property

    Friend Property InsertNodeToolStripMenuItem As ToolStripMenuItem
        Get
            Return InsertNodeMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            InsertNodeMenuItem = value
        End Set
    End Property

    Friend Property InsertArrowToolStripMenuItem As ToolStripMenuItem
        Get
            Return InsertArrowMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            InsertArrowMenuItem = value
        End Set
    End Property

    Friend Property DeleteNodeToolStripMenuItem As ToolStripMenuItem
        Get
            Return DeleteNodeMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            DeleteNodeMenuItem = value
        End Set
    End Property

    Friend Property ViewToolStripMenuItem As ToolStripMenuItem
        Get
            Return ViewMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ViewMenuItem = value
        End Set
    End Property

    Friend Property LargerToolStripMenuItem As ToolStripMenuItem
        Get
            Return LargerMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            LargerMenuItem = value
        End Set
    End Property

    Friend Property SmallerToolStripMenuItem As ToolStripMenuItem
        Get
            Return SmallerMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            SmallerMenuItem = value
        End Set
    End Property

    Friend Property CustomizeToolStripMenuItem As ToolStripMenuItem
        Get
            Return FitMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            FitMenuItem = value
        End Set
    End Property

    Friend Property PrintToolStripMenuItem As ToolStripMenuItem
        Get
            Return PrintMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            PrintMenuItem = value
        End Set
    End Property

    Friend Property PrintToolStripMenuItem1 As ToolStripMenuItem
        Get
            Return PrintPreviewMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            PrintPreviewMenuItem = value
        End Set
    End Property

    Friend Property HelpToolStripMenuItem As ToolStripMenuItem
        Get
            Return HelpMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            HelpMenuItem = value
        End Set
    End Property

    Friend Property BackToolStripMenuItem As ToolStripMenuItem
        Get
            Return BackMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BackMenuItem = value
        End Set
    End Property

    Friend Property FG As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return StationGrid
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            StationGrid = value
        End Set
    End Property

    Friend Property FGE As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return PufferGrid
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            PufferGrid = value
        End Set
    End Property

#End Region

#Region "Accessors"
    Friend Shared Function GetAddFlow1(ByVal form As Object) As Object
        Return DirectCast(form, Editor).AddFlow1
    End Function

    Friend Shared Function GetStationGrid(ByVal form As Object) As Object
        Return DirectCast(form, Editor).StationGrid
    End Function

    Friend Shared Function GetPufferGrid(ByVal form As Object) As Object
        Return DirectCast(form, Editor).PufferGrid
    End Function

    Friend Shared Function GetPictureBox(ByVal form As Object) As Object
        Return DirectCast(form, Editor).PictureBox1
    End Function

    Friend Shared Function GetInsertArrowMenuItem(ByVal form As Object) As Object
        Return DirectCast(form, Editor).InsertArrowMenuItem
    End Function

    Friend Shared Function GetInsertNodeMenuItem(ByVal form As Object) As Object
        Return DirectCast(form, Editor).InsertNodeMenuItem
    End Function

    Friend Shared Function GetToolStripButtonTwo(ByVal form As Object) As Object
        Return DirectCast(form, Editor).ToolStripButton2
    End Function

    Friend Shared Function GetToolStripButtonThree(ByVal form As Object) As Object
        Return DirectCast(form, Editor).ToolStripButton3
    End Function

    Friend Shared Function GetToolStripButtonFour(ByVal form As Object) As Object
        Return DirectCast(form, Editor).ToolStripButton4
    End Function

    Friend Shared Function GetToolStripButtonFive(ByVal form As Object) As Object
        Return DirectCast(form, Editor).ToolStripButton5
    End Function

    Friend Shared Function GetToolStripStatusLabel(ByVal form As Object) As Object
        Return DirectCast(form, Editor).statusLabel
    End Function

    Friend Shared Function GetMenuStrip(ByVal form As Object) As Object
        Return DirectCast(form, Editor).MenuStrip1
    End Function

    Friend Shared Function GetStatusStrip(ByVal form As Object) As Object
        Return DirectCast(form, Editor).StatusStrip1
    End Function
#End Region

End Class
End Namespace
