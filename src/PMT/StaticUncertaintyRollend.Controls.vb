' Declares the designer half of a partial Windows Forms window: menus, two context menus, open and
' save dialogs, FlexGrid tables on tab pages, labelled input text boxes, a button and a status
' strip. It also declares private numeric, path and flag fields that other code in the class
' fills. Declaring each control WithEvents lets Handles clauses elsewhere in the class attach to
' its events. Dispose releases the component container before the base form tears itself down.
Imports System.Math

Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class StaticUncertaintyRollend
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These fields are Friend, so any code in the same assembly can reach these controls, not only
    ''' this form.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents BeispieleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BildSpeichernImWMFFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' SecondaryGrid and PrimaryGrid are both C1FlexGrid tables. Which tab page hosts each one is
    ''' set where the controls are parented, not by the order of these declarations.
    ''' </summary>
    Friend WithEvents SecondaryGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents PrimaryGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' Every input arrives as TextBox text, so any numeric use must parse it first. ErrorProvider1
    ''' is available to mark a box whose text does not parse.
    ''' </summary>
    Friend WithEvents CVBox As System.Windows.Forms.TextBox
    Friend WithEvents CvLabel As System.Windows.Forms.Label
    Friend WithEvents NPbox As System.Windows.Forms.TextBox
    Friend WithEvents lblServicegrad As System.Windows.Forms.Label
    Friend WithEvents betaziel As System.Windows.Forms.TextBox
    Friend WithEvents HInput As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents SInput As System.Windows.Forms.TextBox
    Friend WithEvents lblLagerkosten As System.Windows.Forms.Label
    Friend WithEvents lblRuestkosten As System.Windows.Forms.Label
    Friend WithEvents OptimierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblReplikationen As System.Windows.Forms.Label
    Friend WithEvents RepBox As System.Windows.Forms.TextBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    ''' <summary>
    ''' The status label and progress bar are ToolStrip items inside StatusStrip1, not standalone
    ''' controls, so they are updated through their own Text and Value properties.
    ''' </summary>
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents lblAnzahlPerioden As System.Windows.Forms.Label
    Friend WithEvents GenerierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblAnfangsbestand As System.Windows.Forms.Label
    Friend WithEvents In0Box As System.Windows.Forms.TextBox
    Friend WithEvents lblTBStart As System.Windows.Forms.Label
    Friend WithEvents tbStart As System.Windows.Forms.TextBox
    Friend WithEvents tbEnde As System.Windows.Forms.TextBox
    Friend WithEvents lblTBEnde As System.Windows.Forms.Label
    Friend WithEvents ZeitreihenErzeugenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Until other code assigns them, the numeric fields hold zero, _exportFilePath holds Nothing
    ''' and LoadFailed holds False. Single keeps only about seven significant digits, so values
    ''' derived from these fields carry that precision.
    ''' </summary>
    Private _savedWidth As Single
    Private _demandMean As Single
    Private CostFactor As Single
    Private _periodCount As Integer
    Private SafetyFactor As Single
    Private Budget As Single
    Private MaxCapacity As Single
    Private Reserve As Single
    Private Penalty As Single
    Private Gradient As Single
    Private Horizon As Integer
    Private _exportFilePath As String
    Private LoadFailed As Boolean
    Private _startIndex As Integer
    Private EndPeriod As Integer

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even when disposing the container throws, so the
        ' form's handle and child controls are still released.
        Try
            ' disposing is False when the call comes from the finalizer, where other managed
            ' objects may already be finalized, so the container is disposed only on an explicit
            ' Dispose. The Nothing check covers a form whose container was never created.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' The base call runs last, after the owned components are gone, and with the same
            ' disposing flag the form received.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
