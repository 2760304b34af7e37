Imports C1.Win.FlexChart
Imports C1.Chart.Extended
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports System.IO
Imports System.Drawing.Imaging
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports System.Runtime.Remoting.Messaging

Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class TspForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are touched only when disposing is True; on the finalizer path
            ' (False) they may already have been finalized. _components stays Nothing when the
            ' form holds no designer components.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form still releases its window handle and child controls
            ' even if disposing the component list throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these fields; assigning a new object to a field
    ''' moves its Handles-bound handlers to that object.
    ''' </summary>
    Friend WithEvents _mainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents _errorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents _exampleMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _sizer As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents _tableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _nbTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _actionButton As System.Windows.Forms.Button
    Friend WithEvents _countLabel As System.Windows.Forms.Label
    Friend WithEvents _infoLabel As System.Windows.Forms.Label
    Friend WithEvents _naTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _addFlow As Lassalle.Flow.AddFlow
    Friend WithEvents _routeGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents _tabControl As System.Windows.Forms.TabControl
    Friend WithEvents _firstTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _secondTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _example1MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _example2MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _example3MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _optionsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _endMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _closestInsertionMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _farthestInsertionItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _contextMenu3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _addflowSaveWmfItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _addflowCopyItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _addflowPrintItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _contextMenu1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _copyItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _texClipboardMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _excelSaveItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _printItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _resultGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents _addFlowSvgItem As System.Windows.Forms.ToolStripMenuItem

    Private Distances(,) As Integer
    Private CityCount As Integer
    Private Parents() As Integer
    Private MinCosts() As Integer
    Private Path() As Integer
    Private Rounds As Integer
    ''' <summary>
    ''' Declared Long while each distance is Integer, so a sum of many Integer distances can exceed
    ''' Integer.MaxValue without overflowing here.
    ''' </summary>
    Private TotalCost As Long
    Private Iteration As Integer
    Private Candidate As Integer
    Private CurrentStep As Integer
    Private IsRunning As Boolean

End Class
End Namespace
