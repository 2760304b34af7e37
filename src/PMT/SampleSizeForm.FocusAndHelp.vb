' Forwards help requests to HilfeAufrufen and, when the form is shown, searches its controls for a
' Label to pass to SelectControl. It also holds the WithEvents fields for the menus, grids, tabs,
' radio buttons, text boxes and labels. The search walks three levels: controls placed directly on
' the form, then the children of any C1Sizer among them, then the children of any TableLayoutPanel
' inside that sizer. Controls nested more deeply are not visited.
Imports Lassalle.Flow
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class SampleSizeForm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Ignores both the sender and the event arguments and leaves all work to HilfeAufrufen, so
        ''' any source of a help request behaves the same way.
        ''' </summary>
        Private Sub OnHelpRequested(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Call HilfeAufrufen()
        End Sub

#Region "Designer Vars"

        ''' <summary>
        ''' Because these fields are declared WithEvents, methods in this partial class can attach
        ''' to their events through Handles clauses. Each field is Nothing until a control is
        ''' assigned to it.
        ''' </summary>
        Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents BildSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
        Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
        Friend WithEvents BeispieleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents Beispiel1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents Beispiel2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents Beispiel3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
        Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
        Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
        Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
        Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
        Friend WithEvents List2 As C1.Win.C1FlexGrid.C1FlexGrid
        Friend WithEvents List1 As C1.Win.C1FlexGrid.C1FlexGrid
        Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
        Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
        Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
        Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
        Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
        Friend WithEvents fgProbL As C1.Win.C1FlexGrid.C1FlexGrid
        Friend WithEvents lblSumPL As System.Windows.Forms.Label
        Friend WithEvents txtSumD As System.Windows.Forms.TextBox
        Friend WithEvents txtSumL As System.Windows.Forms.TextBox
        Friend WithEvents lblSumPD As System.Windows.Forms.Label
        Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents lblAnzahlNachfrage As System.Windows.Forms.Label
        Friend WithEvents lblStichprobenumfang As System.Windows.Forms.Label
        Friend WithEvents Nbox As System.Windows.Forms.TextBox
        Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

#End Region

        ''' <summary>
        ''' Shown is raised only the first time the form is displayed, so this search runs once per
        ''' form instance and does not run again when the form is reactivated.
        ''' </summary>
        Private Sub OnFormShown(sender As Object, e As EventArgs) Handles MyBase.Shown
            ' Exceptions from the search or from SelectControl are caught and discarded, so they
            ' do not propagate out of the Shown handler.
            Try
                For Each ctrl As Control In Me.Controls
                    If TypeOf ctrl Is C1.Win.C1Sizer.C1Sizer Then
                        For Each ctrl2 As Control In ctrl.Controls
                            If TypeOf ctrl2 Is TableLayoutPanel Then
                                ' Children are visited in the order of the panel's Controls
                                ' collection, not by their grid cell positions.
                                For Each child As Control In ctrl2.Controls
                                    Dim cfg As Boolean = True
                                    If cfg = True Then
                                        If TypeOf child Is Label Then
                                            SelectControl(child)
                                            ' Returning at the first match means only one Label is
                                            ' selected, even when several TableLayoutPanels or
                                            ' sizers contain labels.
                                            Exit Sub
                                        End If
                                    End If
                                Next
                            End If
                        Next
                    End If
                Next
            Catch ex As Exception
            End Try
        End Sub
    End Class
End Namespace
