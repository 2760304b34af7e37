' Designer-generated part of a Windows Forms window that declares its grid, chart and menu-item
' controls plus private state fields for levels, trend, smoothing, file handling and zoom. Dispose
' releases the designer's component container before handing off to the base form.
Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Holt
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so the container is disposed only on an explicit Dispose call
        ' and only when it exists; the finalizer path skips it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed in both cases, after its own components.
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in the class bind handlers to these controls.
    ''' </summary>
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents List1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents List2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart
    Friend WithEvents FlexChart2 As C1.Win.Chart.FlexChart
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MinusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' With no initializers these start as zero, False or Nothing until assigned.
    ''' </summary>
    Private _sampleCount As Integer
    Private _startIndex As Integer
    Private _level As Single
    Private _trend As Single
    Private _smoothingAlpha As Single
    Private _dataCount As Integer
    Private _filePath As String
    Private _currentFileName As String
    Private _isDataLoaded As Boolean
    Private _selectedIndex As Integer
    Private _hasChanges As Boolean
    Private _fileText As String
    Private _fileReader As System.IO.StreamReader
    Private _isBusy As Boolean
    Private _zoom As Single
    ''' <summary>
    ''' Unlike the controls above, these are not WithEvents, so Handles clauses cannot bind to them.
    ''' </summary>
    Private RangeScrollbar As C1.Win.Chart.Interaction.AxisScrollbar
    Private ZoomScrollbar As C1.Win.Chart.Interaction.AxisScrollbar
    Private _ratio As Single
End Class
End Namespace
