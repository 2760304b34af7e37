Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class KANBAN

    ' The designer and some pieces name the form's controls differently from the field
    ' declarations; these names reach the same fields.
    Friend Property GlSystem As C1FlexGrid
        Get
            Return glsys
        End Get
        Set(value As C1FlexGrid)
            glsys = value
        End Set
    End Property

    Friend Property StationList As C1FlexGrid
        Get
            Return list1
        End Get
        Set(value As C1FlexGrid)
            list1 = value
        End Set
    End Property

    Friend Property ExcelSpeichernToolStripMenuItem As ToolStripMenuItem
        Get
            Return ExcelDateiSpeichernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ExcelDateiSpeichernToolStripMenuItem = value
        End Set
    End Property

    Friend Shared Function GetStationList(ByVal target As Object) As Object
        Return DirectCast(target, KANBAN).list1
    End Function

    Friend Shared Function GetGlSystem(ByVal target As Object) As Object
        Return DirectCast(target, KANBAN).glsys
    End Function

    Friend Shared Function GetNpBox(ByVal target As Object) As Object
        Return DirectCast(target, KANBAN).NPbox
    End Function

    Friend Shared Function GetToolStripStatusLabel(ByVal target As Object) As Object
        Return DirectCast(target, KANBAN).ToolStripStatusLabel1
    End Function

    Friend Shared Function GetFlexChart1(ByVal target As Object) As Object
        Return DirectCast(target, KANBAN).FlexChart1
    End Function

    Friend Shared Function GetFlexChart2(ByVal target As Object) As Object
        Return DirectCast(target, KANBAN).FlexChart2
    End Function

    Friend Shared Function GetContextMenuStrip2(ByVal target As Object) As Object
        Return DirectCast(target, KANBAN).ContextMenuStrip2
    End Function

    Friend Shared Function GetTableLayoutPanel(ByVal target As Object) As Object
        Return DirectCast(target, KANBAN).TableLayoutPanel1
    End Function

    ''' <summary>Back colour of the status bar's label (a ToolStripItem here, not a ToolStrip).</summary>
    Friend Shared Sub SetToolStripBackColor(ByVal item As Object, ByVal value As Color)
        DirectCast(item, ToolStripItem).BackColor = value
    End Sub

End Class
End Namespace
