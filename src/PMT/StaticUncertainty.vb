' Holds the designer-side part of a Windows Forms window in the PMT namespace: its menu items,
' labels, text boxes, buttons, status strip with progress bar, tab pages, a C1FlexGrid and a
' FlexChart, plus private numeric, text and flag state, and its disposal. Dispose releases the
' designer's component container before the base Form releases its own resources.
Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class StaticUncertainty
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are WithEvents fields, any method bound by a Handles clause is reattached
    ''' automatically when a field is assigned a new control instance.
    ''' </summary>
    Friend WithEvents OptimierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblReplikationen As System.Windows.Forms.Label
    Friend WithEvents RepBox As System.Windows.Forms.TextBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents lblAnzahlPerioden As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExternerSicherheitsbestandToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblSB As System.Windows.Forms.Label
    Friend WithEvents SBBox As System.Windows.Forms.TextBox
    Friend WithEvents AusbeutefaktorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ßcServicegradToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TabPageSB As System.Windows.Forms.TabPage
    Friend WithEvents fgSB As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPageGraphik As System.Windows.Forms.TabPage
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart

    ''' <summary>
    ''' Until assigned, each of these starts at its Visual Basic default: 0, Nothing or False.
    ''' </summary>
    Private _secondTotal As Double
    Private Bound As Double
    Private ExpectedValue As Double
    Private Factor As Double
    Private MarginalCost As Double
    Private Accumulator As Double
    Private Gradient As Double
    Private LastPeriod As Integer
    Private _fileName As String
    Private HasUnsavedChanges As Boolean
    Private _tickCount As Long
    Private StatusCode As Integer
    Private StartPeriod As Integer
    Private Ratio As Double
    Private _cellStyle As C1.Win.C1FlexGrid.CellStyle

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is only disposed on an explicit Dispose call, not from the finalizer.
            ' The Nothing check covers a form for which no component container was created.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' This runs in Finally, so the base Form still disposes its handle and child controls
            ' even if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
