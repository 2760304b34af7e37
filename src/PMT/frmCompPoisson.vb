' Declares the form's context menus, grids, sizer, text box and chart as event-bound fields and
' provides its help display. Help opens in one of two ways. When Helpers.FlexGridHelpers.IsReady
' is true, the help file path is combined with a name taken from ColorNames and passed to
' ShowControlHelp for this form. Otherwise the handler falls back to ShowHelpNavigate with a topic
' ID obtained from LookupResource.
#Region " Options, Imports "

#Region "Compiler Options"

Option Explicit On
Option Strict On
Option Infer Off

#End Region

#Region "Imports"

Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Resources

#End Region

#End Region

Namespace PMT
Partial Public Class frmCompPoisson
    Inherits System.Windows.Forms.Form

    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BildSpeichernImWMFFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fgProb As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents list1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents C1Sizer2 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents lambda As System.Windows.Forms.TextBox
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart

#Region "Hilfe"

    ''' <summary>
    ''' Lets other code open the same help as the ready branch of the F1 handler. DirectCast throws
    ''' InvalidCastException if the combined value is not a String.
    ''' </summary>
    Public Sub HilfeAufrufen()
        Dim strHilfeNamespace As String = DirectCast(ConcatStrings(Helpers.FlexGridHelpers.HelpFilePath, Helpers.FlexGridHelpers.ColorNames(26305)), String)
        ShowControlHelp(Me, strHilfeNamespace)
    End Sub

    Private Sub HandleHelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Dim strHilfeNamespace As String
        If Helpers.FlexGridHelpers.IsReady Then
            strHilfeNamespace = DirectCast(ConcatStrings(Helpers.FlexGridHelpers.HelpFilePath, Helpers.FlexGridHelpers.ColorNames(26305)), String)
            ShowControlHelp(Me, strHilfeNamespace)
            ' Returning here keeps the topic-navigation fallback from also opening a second help
            ' window.
            Exit Sub
        End If
        ' Reached only when IsReady is false; navigates to the topic ID under
        ' Geometry.UiDefaults.ContentTopic.
        ShowHelpNavigate(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, LookupResource(80558))
    End Sub

#End Region


End Class
End Namespace
