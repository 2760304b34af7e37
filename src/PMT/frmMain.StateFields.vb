' Holds the form-wide drawing and editing state: the zoom factor, display toggles, and the pens,
' brushes, fonts and string formats used for painting. It also holds the station and buffer lists,
' the current selection, an ID counter, the editor state and the undo/redo history. Field
' initializers build these objects when the form is created. Dispose releases them when the form
' closes.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel


Namespace PMT
Partial Public Class frmMain
    Inherits Form

#Region " Global stuff"

    Private _zoomLevel As Single = 1

    ''' <summary>
    ''' Shadows hides the inherited Form.AutoScrollOffset, so code in this class that uses the name
    ''' reads this private field instead.
    ''' </summary>
    Private Shadows AutoScrollOffset As Point = New Point(0, 0)
    Private GridEnabled As Boolean = True
    Private LabelsVisible As Boolean = True
    Private OutlineEnabled As Boolean = True
    Private ControlState As Integer = 3
    Private TrailEnabled As Boolean = True
    Private ConnectModeActive As Boolean = True
    Private _smoothingMode As SmoothingMode = SmoothingMode.AntiAlias
    Private BrushLevel As Integer = 192
    ''' <summary>
    ''' Both points start far outside any normal coordinate range, so they can be told apart from a
    ''' real mouse position.
    ''' </summary>
    Private _dragStartPoint As Point = New Point(-200000, -200000)
    Private MouseLocation As Point = New Point(-200000, -200000)

    Private _baseColor As Color = Color.FromArgb(152, 148, 133)
    Private BrushColor As Color = Color.FromArgb(241, 239, 226)
    Private _gridPen As Pen = New Pen(Color.FromArgb(240, 240, 240))
    Private _stationPen As Pen = New Pen(Color.FromArgb(240, 240, 240), 3.0F)
    ''' <summary>
    ''' Instance field initializers run in declaration order within this file, so _baseColor must
    ''' stay declared above the pens and brushes that copy it.
    ''' </summary>
    Private _basePen As Pen = New Pen(_baseColor)
    Private _borderPen As Pen = New Pen(_baseColor)
    Private _accentPen2 As Pen = New Pen(Color.FromArgb(192, 49, 106, 197))
    Private _accentPen As Pen = New Pen(_baseColor)
    Private _linePen As Pen = New Pen(_baseColor)
    Private _errorPen As Pen = New Pen(Color.Red)
    Private _accentBrush As SolidBrush = New SolidBrush(Color.FromArgb(96, 49, 106, 197))
    Private _bufferBrush As SolidBrush = New SolidBrush(BrushColor)
    Private _baseBrush As SolidBrush = New SolidBrush(_baseColor)
    ''' <summary>
    ''' The alpha is read from BrushLevel only once, here. Assigning BrushLevel later does not
    ''' change these brushes.
    ''' </summary>
    Private DarkBrush As SolidBrush = New SolidBrush(Color.FromArgb(BrushLevel, BrushColor))
    Private _dotBrush As SolidBrush = New SolidBrush(Color.FromArgb(BrushLevel, Color.Green))
    Private _highlightBrush As SolidBrush = New SolidBrush(Color.FromArgb(BrushLevel, Color.Red))
    Private LightBrush As SolidBrush = New SolidBrush(Color.FromArgb(BrushLevel, BrushColor))
    Private _captionBrush As SolidBrush = New SolidBrush(_baseColor)
    Private _translucentBrush As SolidBrush = New SolidBrush(Color.FromArgb(128, Color.Black))
    ''' <summary>
    ''' Me.Font here is the form's default font at construction time, because this initializer runs
    ''' before InitializeComponent.
    ''' </summary>
    Private _titleFont As Font = New Font(Me.Font, FontStyle.Regular)
    Private _labelFont As Font = New Font("", 8.0F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
    Private _captionFont As Font = Me.Font
    Private _nameFont As Font = Me.Font
    Private _centerFormat As StringFormat = New StringFormat()
    Private _farFormat As StringFormat = New StringFormat()
    Private _errorBrush As SolidBrush = New SolidBrush(BrushColor)
    Private _subTextBrush As SolidBrush = New SolidBrush(_baseColor)
    Private _disabledBrush As SolidBrush = New SolidBrush(_baseColor)

    Public Stations As List(Of Station) = New List(Of Station)
    Public Buffers As List(Of Buffer) = New List(Of Buffer)
    Private _selectedStations As List(Of Station) = New List(Of Station)
    Private _selectedBuffers As List(Of Buffer) = New List(Of Buffer)
    ''' <summary>
    ''' Starts as a placeholder Station, so _selectedStation is never Nothing before the user picks
    ''' a station.
    ''' </summary>
    Private _selectedStation As Station = New Station(1D, 0.33D, 0D, 0D, 1D, 0D, False, "", -1, New Point(0, 0))

    Private IdCounter As Integer = 0
    Private _currentState As States = States.Initial
    ''' <summary>
    ''' Each entry is itself a stack of UserAction, so a single undo or redo entry can hold several
    ''' actions.
    ''' </summary>
    Private _undoStack As Stack(Of Stack(Of UserAction)) = New Stack(Of Stack(Of UserAction))
    Private _redoStack As Stack(Of Stack(Of UserAction)) = New Stack(Of Stack(Of UserAction))


#End Region


    Public Sub New()

        ' This call is required by the Windows Forms Designer.
        InitializeComponent()

    End Sub


    <DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (_components Is Nothing) Then
                _components.Dispose()
            End If
            ' _captionFont and _nameFont share the form's own Font, so they are not disposed here.
            For Each d As IDisposable In New IDisposable() {_gridPen, _stationPen, _basePen, _borderPen, _accentPen2, _accentPen, _linePen, _errorPen,
                    _accentBrush, _bufferBrush, _baseBrush, DarkBrush, _dotBrush, _highlightBrush, LightBrush, _captionBrush, _translucentBrush,
                    _errorBrush, _subTextBrush, _disabledBrush, _titleFont, _labelFont, _centerFormat, _farFormat}
                ' The null check lets the loop survive any field that was set to Nothing.
                If d IsNot Nothing Then d.Dispose()
            Next
        End If
        ' The base Dispose is always called, whether or not disposing is True.
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
