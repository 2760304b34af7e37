Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class FLBlumen

    ' The designer and some pieces name the form's controls differently from the field
    ' declarations; these names reach the same fields.
    Friend Property FormData As ErrorProvider
        Get
            Return ErrorProvider1
        End Get
        Set(value As ErrorProvider)
            ErrorProvider1 = value
        End Set
    End Property

    Friend Property lblMaxPuffergröße As Label
        Get
            Return lblMaxPuffergroesse
        End Get
        Set(value As Label)
            lblMaxPuffergroesse = value
        End Set
    End Property

    Friend Property AndersonMoodieMenuItem As ToolStripMenuItem
        Get
            Return AndersonMoodieToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            AndersonMoodieToolStripMenuItem = value
        End Set
    End Property

    Friend Property BasuMenuItem As ToolStripMenuItem
        Get
            Return BasuToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BasuToolStripMenuItem = value
        End Set
    End Property

    Friend Property KnottMenuItem As ToolStripMenuItem
        Get
            Return KnottToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            KnottToolStripMenuItem = value
        End Set
    End Property

    Friend Property MartinMenuItem As ToolStripMenuItem
        Get
            Return MartinToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            MartinToolStripMenuItem = value
        End Set
    End Property

    ''' <summary>
    ''' Called by the Load handler (FLBlumen.vb) after the default inputs are set; its body is not
    ''' in the tree.
    ''' </summary>
    Private Sub RunStartupRoutine()
    End Sub

    ' A box's value left its range: show the message and put the limit in (as ShowIndexError).
    Friend Shared Sub ShowMinMessage(ByVal target As Object, ByVal value As Integer, ByVal message As Object)
        Global.Helpers.FlexGridHelpers.ShowIndexError(target, value, message)
    End Sub

    Friend Shared Sub ShowMaxMessage(ByVal target As Object, ByVal value As Integer, ByVal message As Object)
        Global.Helpers.FlexGridHelpers.ShowIndexError(target, value, message)
    End Sub

End Class
End Namespace
