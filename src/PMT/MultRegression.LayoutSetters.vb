Namespace PMT
''' <summary>
''' The two small setters of MultRegression's layout (MultRegressionOverview.BuildLayout).
''' </summary>
Partial Public Class MultRegression

    ''' <summary>The Residuen menu item ticks itself on each click; its Click handler
    ''' (OnResidualsClick) reads the tick.</summary>
    Friend Shared Sub SetCheckOnClick(ByVal item As ToolStripMenuItem, ByVal value As Boolean)
        item.CheckOnClick = value
    End Sub

    ''' <summary>The measures list keeps the order in which the regression adds its lines.</summary>
    Friend Shared Sub SetComboBoxSorted(ByVal box As ComboBox, ByVal value As Boolean)
        box.Sorted = value
    End Sub

End Class
End Namespace
