Namespace PMT
''' <summary>
''' The controls that InitializeComponent creates under their own names, and the form's controls
''' as its helper calls name them.
''' </summary>
Partial Public Class ZeitReih

    Friend WithEvents OeffnenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SchriftGroesserToolStripMenuItem As ToolStripMenuItem

    Friend Shared Function GetErgeb(form As ZeitReih) As C1.Win.C1FlexGrid.C1FlexGrid
        Return form.Ergeb
    End Function

    Friend Shared Function GetFlexChart1(form As ZeitReih) As C1.Win.Chart.FlexChart
        Return form.FlexChart1
    End Function

    Friend Shared Function GetContextMenuStrip2(form As ZeitReih) As ContextMenuStrip
        Return form.ContextMenuStrip2
    End Function

    Friend Shared Function GetSingleValuesMenuItem(form As ZeitReih) As ToolStripMenuItem
        Return form.EinzelwerteToolStripMenuItem
    End Function

    Friend Shared Function GetValuePeriodMappingMenuItem(form As ZeitReih) As ToolStripMenuItem
        Return form.WertPeriodenzuordnungToolStripMenuItem
    End Function

    Friend Shared Function GetErrorProvider(form As ZeitReih) As ErrorProvider
        Return form.ErrorProvider1
    End Function

    Friend Shared Function GetOpenFileDialog(form As ZeitReih) As OpenFileDialog
        Return form.OpenFileDialog1
    End Function

    Friend Shared Function GetNTBox(form As ZeitReih) As TextBox
        Return form.NTBox
    End Function

    Friend Shared Function GetNPBox(form As ZeitReih) As TextBox
        Return form.NPBox
    End Function

    Friend Shared Function GetButton1(form As ZeitReih) As Button
        Return form.Button1
    End Function

    ''' <summary>
    ''' The form's tool tip, which the load gives the window box's hint.
    ''' </summary>
    Friend Shared Function GetToolTip(form As ZeitReih) As ToolTip
        Return form.ToolTip1
    End Function

    ''' <summary>
    ''' The header of the form's FlexChart (pomall's GetChartHeader reads a classic C1Chart's).
    ''' </summary>
    Friend Shared Function GetChartHeader(chart As Object) As Object
        Return DirectCast(chart, C1.Win.Chart.FlexChart).Header
    End Function

End Class
End Namespace
