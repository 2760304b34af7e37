' Declares the controls of a simulation form, together with its run state and the drawing
' resources it holds. The controls are declared WithEvents, so Handles clauses in the partial
' class can bind to their events. The state fields hold the simulation, the elapsed time, whether
' a run is active, and the selected station and buffer.
Imports Lassalle.Flow

Namespace PMT
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmSimulation
    Inherits System.Windows.Forms.Form

    'Erforderlich für den Windows Form-Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents pbSimulation As System.Windows.Forms.PictureBox
    Friend WithEvents scrlSimulationV As System.Windows.Forms.VScrollBar
    Friend WithEvents scrlSimulationH As System.Windows.Forms.HScrollBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents btnPause As System.Windows.Forms.Button
    Friend WithEvents tbSpeed As System.Windows.Forms.TrackBar
    Friend WithEvents nudSimulationDuration As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudResetStatisticsAt As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudSeed As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents mnuContextSimulation As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCopyReportToClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlSpeedColors As System.Windows.Forms.Panel

    Private _simulation As Simulation

    Private _elapsedTime As Decimal

    ' used to hold the current state of the simulation
    Private _isRunning As Boolean

    ' used to retain the current station (the selected station)
    Private _selectedStation As Station

    ' variable to store the actual selected buffer
    Private _selectedBuffer As Buffer

#Region "Color Declaration"
    Private _borderColor As Color = Color.FromArgb(152, 148, 133)
    Private _backgroundColor As Color = Color.FromArgb(241, 239, 226)

    ''' <summary>
    ''' Field initializers run in declaration order, so the colors must be declared above any pen or
    ''' brush built from them.
    ''' </summary>
    Private _borderPen As Pen = New Pen(_borderColor)

    Private _borderBrush As SolidBrush = New SolidBrush(_borderColor)
    Private _backgroundBrush As SolidBrush = New SolidBrush(_backgroundColor)
    Private _accentBrush As SolidBrush = New SolidBrush(Color.FromArgb(49, 106, 197))

    Private _accentPen As Pen = New Pen(Color.FromArgb(49, 106, 197))

    Private _centeredFormat As StringFormat = New StringFormat()
    Private _farFormat As StringFormat = New StringFormat()

    ''' <summary>
    ''' Field initializers run before InitializeComponent, so Me.Font is still the form's default
    ''' font here; this font keeps that family but fixes the size at 8 points.
    ''' </summary>
    Private _regularFont As Font = New Font(Me.Font.FontFamily, 8.0F, FontStyle.Regular)
    ''' <summary>
    ''' This font keeps the default font's own size and only adds bold, so it can differ in size
    ''' from _regularFont.
    ''' </summary>
    Private _boldFont As Font = New Font(Me.Font, FontStyle.Bold)
#End Region

    ''' <summary>
    ''' InitializeComponent fills the WithEvents fields, which attaches their event handlers; all
    ''' field initializers above have already run by then.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is disposed only on an explicit Dispose call, not on the finalizer path
        ' where disposing is False.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
