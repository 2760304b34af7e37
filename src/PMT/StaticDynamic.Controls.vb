' Declares the controls and private state fields of the StaticDynamic window form, and releases
' its component container when the form is disposed. Each control is held in a Friend WithEvents
' field, so event handlers declared with Handles on these fields attach to whatever instance the
' field currently holds. The private fields start at their type defaults (zero, False or Nothing)
' until code assigns them.
Option Explicit On
Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class StaticDynamic
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally runs the base form's Dispose even if disposing the component container
        ' throws, so the window handle and child controls are still released.
        Try
            ' Components are disposed only when disposing is True, meaning the call came from
            ' Dispose rather than from a finalizer. They are also disposed only when a container
            ' was assigned, because calling Dispose on Nothing would throw a
            ' NullReferenceException.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Passing the same disposing flag on lets the base Form decide whether to release
            ' managed resources as well as its window handle.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a new control to one of these WithEvents fields detaches the Handles-based
    ''' handlers from the old instance and attaches them to the new one.
    ''' </summary>
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents BeispieleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BildSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' C1Sizer, C1FlexGrid and FlexChart come from the ComponentOne WinForms libraries, so the
    ''' project must reference those assemblies for this form to compile.
    ''' </summary>
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CVBox As System.Windows.Forms.TextBox
    Friend WithEvents lblCV As System.Windows.Forms.Label
    Friend WithEvents lblAnzahlPerioden As System.Windows.Forms.Label
    Friend WithEvents NPbox As System.Windows.Forms.TextBox
    Friend WithEvents lblServicegrad As System.Windows.Forms.Label
    Friend WithEvents betaziel As System.Windows.Forms.TextBox
    Friend WithEvents hbox As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents sbox As System.Windows.Forms.TextBox
    Friend WithEvents lblLagerkosten As System.Windows.Forms.Label
    Friend WithEvents lblRuestkosten As System.Windows.Forms.Label
    Friend WithEvents lblReplikationen As System.Windows.Forms.Label
    Friend WithEvents RepBox As System.Windows.Forms.TextBox
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BetaServicegradToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlphaServicegradToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents MengenBestimmenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AlphaCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GridOne As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GridThree As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents fgProt As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart

    ''' <summary>
    ''' Single fields keep roughly seven significant decimal digits, so values stored here carry
    ''' less precision than Double arithmetic would.
    ''' </summary>
    Private _storageFactor As Single
    Private _firstValue As Single
    Private _periodCount As Integer

    Private _scaleFactor As Single
    Private _serviceLevel As Single
    Private _offsetX As Single
    Private _offsetY As Single

    ''' <summary>
    ''' These Long fields start at 0 and, being 64-bit, hold values beyond the Integer limit of
    ''' 2,147,483,647 without overflowing.
    ''' </summary>
    Private _elapsedTicks As Long
    Private _startTicks As Long
    Private _scrollPosition As Long
    Private _lastPosition As Long

    Private _minimumStock As Single
    Private _maximumStock As Single
    Private _averageValue As Single

    ''' <summary>
    ''' Starts as Nothing until assigned, and String.IsNullOrEmpty treats both Nothing and an empty
    ''' string as empty.
    ''' </summary>
    Private _defaultFileName As String
    ''' <summary>
    ''' Starts as False, so no load error is indicated until code sets it.
    ''' </summary>
    Private _hasLoadError As Boolean

    ''' <summary>
    ''' _pendingState, _lastCalcTicks, _gridRow and _gridColumn all start at 0 until code assigns
    ''' them.
    ''' </summary>
    Private _pendingState As Integer
    Private _lastCalcTicks As Long
    Private _gridRow As Integer
    Private _gridColumn As Integer

End Class
End Namespace
