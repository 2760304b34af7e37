' Builds the form's toolbar and menu on load and sends help requests either to a topic read from
' Reg or to the standard help viewer.
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports C1.Win.FlexChart.Printing
Imports C1.Win.FlexChart
Imports Lassalle.Flow
Namespace PMT
Partial Public Class GanttChartForm3
    Inherits System.Windows.Forms.Form

#Region "Menu und Toolbar"


    ''' <summary>
    ''' Passes the form itself so the toolbar and menu builders act on this instance.
    ''' </summary>
    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ToolbarSeite55(Me)
        Call Menuseite55(Me)

    End Sub

    Public Sub HilfeAufrufen()
        Dim HilfeID As String = Reg.GetString(Reg.Konstanten.schalter, Reg.Konstanten.schalter_statisches_Bild)
        'Hilfe nicht über help sondern per Tastenklick da der Inhalt sonst nicht direkt dargestellt wird
        HilfeZuspringen(HilfeID)
    End Sub
    Private Sub OnHelpRequested(ByVal sender As System.Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' With HelpAktiv set, the Reg topic is used and the standard viewer is skipped.
        If HelpAktiv = True Then
            Dim TopicString As String = Reg.GetString(Reg.Konstanten.schalter, Reg.Konstanten.schalter_statisches_Bild)
            HilfeZuspringen(TopicString)
            Exit Sub
        End If
        ' Otherwise opens helpProvider's help file at the topic ID keyed to this form.
        Call Help.ShowHelp(Me, helpProvider.HelpNamespace, HelpNavigator.TopicId, helpProvider.GetHelpKeyword(Me))
    End Sub

#End Region
End Class
End Namespace
