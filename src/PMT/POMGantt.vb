Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid
Imports C1.Framework
Imports System.Drawing.Drawing2D
Imports C1.C1Excel

Namespace PMT
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class POMGantt
Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Both scroll bars start hidden and are docked right and bottom. InitializeComponent adds
    ''' hsbGantt before vsbGantt, and that order decides how the corner between them is laid out.
    ''' </summary>
    Friend WithEvents vsbGantt As System.Windows.Forms.VScrollBar
    ''' <summary>
    ''' Designer layout gives this bar a width of 707 and puts vsbGantt at x 707 with a width of 16,
    ''' so 707 + 16 = 723 spans the control's full designed width and the two bars do not overlap.
    ''' </summary>
    Friend WithEvents hsbGantt As System.Windows.Forms.HScrollBar
    ''' <summary>
    ''' Only the ToolTip property reads or writes this field here; the instance InitializeComponent
    ''' creates gets _components in its constructor, so that container owns it.
    ''' </summary>
    Private WithEvents m_TipGantt As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' Shared, so one cached license serves every POMGantt instance.
    ''' </summary>
    Friend Shared CachedLicense As System.ComponentModel.License

    ''' <summary>
    ''' Assigning this replaces the WithEvents field, so any handlers declared with Handles
    ''' m_TipGantt follow the new instance. A ToolTip set from outside is not added to _components,
    ''' so it is not disposed with them.
    ''' </summary>
    Public Property ToolTip As System.Windows.Forms.ToolTip
        Get
            Return m_TipGantt
        End Get
        Set(ByVal value As System.Windows.Forms.ToolTip)
            m_TipGantt = value
        End Set
    End Property

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Me.vsbGantt = New System.Windows.Forms.VScrollBar
        Me.hsbGantt = New System.Windows.Forms.HScrollBar
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me._components)
        Me.SuspendLayout()
        '
        'vsbGantt
        '
        Me.vsbGantt.Dock = System.Windows.Forms.DockStyle.Right
        Me.vsbGantt.Location = New System.Drawing.Point(707, 0)
        Me.vsbGantt.Name = "vsbGantt"
        Me.vsbGantt.Size = New System.Drawing.Size(16, 386)
        Me.vsbGantt.TabIndex = 1
        Me.vsbGantt.Visible = False
        '
        'hsbGantt
        '
        Me.hsbGantt.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.hsbGantt.Location = New System.Drawing.Point(0, 370)
        Me.hsbGantt.Name = "hsbGantt"
        Me.hsbGantt.Size = New System.Drawing.Size(707, 16)
        Me.hsbGantt.TabIndex = 2
        Me.hsbGantt.Visible = False
        '
        'POMGantt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0F, 13.0F)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.hsbGantt)
        Me.Controls.Add(Me.vsbGantt)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "POMGantt"
        Me.Size = New System.Drawing.Size(723, 386)
        Me.ResumeLayout(False)

    End Sub

#Region " Events "

    Public Event ResourceSelectionChanged As ResourceSelectionChangedEventHandler
    Public Event FormatLabel As FormatLabelEventHandler
    Public Event FormatLoadLabel As FormatLoadLabelEventHandler
    Public Event OperationEnter As OperationEnterEventHandler

#End Region

#Region " Member vars "

    Private _operations As Collection

    Private _jobs As Collection

    Private _resourceCounter As Integer

    Private _resources As Collection

    ''' <summary>
    ''' Friend, unlike _resources, so other types in the same assembly can read or replace this
    ''' collection directly.
    ''' </summary>
    Friend VisibleResources As Collection
    Private _connectorItems As Collection
    Private _minimumWidth As Single

    ''' <summary>
    ''' Friend, so other code in the assembly can read or set MinDate and EndPeriod without going
    ''' through a property.
    ''' </summary>
    Friend MinDate As Double
    Friend EndPeriod As Double
    Private _cachedPeriodWidth As Double
    Private PreviousEnd As Double

    Public Defaults As GanttProperties
    Private HoveredOperation As Operation
    Private HoveredJob As Job
    Private DraggedOperation As Operation
    Private _dragType As DragTypes
    ''' <summary>
    ''' A BufferedGraphics from the context is tied to the size it was allocated for, so it must be
    ''' allocated again after the drawing area changes size and disposed before it is replaced.
    ''' </summary>
    Private _graphicsBuffer As BufferedGraphics
    Private _bufferContext As BufferedGraphicsContext
    Private _canvasInfo As CanvasInfo
    ''' <summary>
    ''' Held as a Size structure, so assigning it stores a copy and later changes to the source size
    ''' do not reach it.
    ''' </summary>
    Private ViewportSize As Size
    Private _dragStartPeriod As Single
    Private _selectedResource As Resource
    Private VisibleBounds As Rectangle
    Private _dragEdge As GanttHitArea
    Private _firstResource As Integer
    ''' <summary>
    ''' Declared without bounds, so it stays Nothing until an array is assigned, and indexing it
    ''' before then throws.
    ''' </summary>
    Private _operationTypes() As GanttProperties.OperationType
    Private _hoverColumn As Integer
    Private ViewStart As Double
    Private ChartHeight As Double
    Private _dragOperation As Operation
    Private _sourceResource As Resource
    Private _selectedResource2 As Resource
    Private ScrollOffset As Double
    Private _connectorVisibility As ConnectorVisibility
    Private _tooltipText As String
    Private _isDragging As Boolean
    Private HoveredResource As Resource
    Private DraggedResource As Resource
    Private _isScrolling As Boolean
    Private _cursor As ResourceCursor
    Private _captionText As String
    Private _labelText As String

    Private _layoutStep As Integer
    Private _rowBottom As Single
    Private _rowTop As Single

#End Region

End Class
End Namespace
