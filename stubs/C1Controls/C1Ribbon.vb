' Stand-in for the status-bar part of ComponentOne Ribbon (C1.Win.C1Ribbon), surface:
' shared/thirdparty/C1Ribbon.md.
'
' C1StatusBar is a control docked at the bottom of its form. It draws the items of its
' LeftPaneItems (from the left) and RightPaneItems (from the right): labels show their Text,
' separators a vertical line, track bars a track with a thumb at Value. Clicking an item raises its
' Click; clicking or dragging on a track bar moves its Value and raises Scroll and ValueChanged.
' VisualStyle picks the bar's colours; VisualStyle.Custom uses BackColor/ForeColor and the brush
' colours set through VisualStyleHolder.CustomStyle.SetBrush / Theme.Brushes.SetColor (ButtonHot =
' the colour under the mouse).

Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace Global.C1.Win.C1Ribbon

    ''' <summary>Colour scheme of the status bar.</summary>
    Public Enum VisualStyle
        Custom = 0
        Office2007Black
        Office2007Blue
        Office2007Silver
        Office2010Black
        Office2010Blue
        Office2010Silver
        Windows7
    End Enum

    ''' <summary>
    ''' Brush slots of a custom visual style. Only the slot the program uses is named; its number
    ''' (7) is the one the program also writes as CType(7, StyleBrush).
    ''' </summary>
    Public Enum StyleBrush
        ButtonHot = 7
    End Enum

    ''' <summary>Base of everything a status bar (or a list item) can hold.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public MustInherit Class RibbonItem
        Inherits Component

        Private _text As String = ""
        Private _toolTip As String = ""
        Private _foreColor As Color = Color.Empty
        Private _enabled As Boolean = True
        Private _visible As Boolean = True

        Friend Owner As RibbonItemCollection

        ''' <summary>Raised when the item is clicked.</summary>
        Public Event Click As EventHandler

        Public Property Name As String = ""

        Public Property Tag As Object

        Public Overridable Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                NotifyChanged()
            End Set
        End Property

        Public Property ToolTip As String
            Get
                Return _toolTip
            End Get
            Set(value As String)
                _toolTip = If(value, "")
            End Set
        End Property

        ''' <summary>Text colour; Color.Empty = the status bar's.</summary>
        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                _foreColor = value
                NotifyChanged()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                NotifyChanged()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                NotifyChanged()
            End Set
        End Property

        ''' <summary>Raises <see cref="Click"/> as a mouse click on the item does.</summary>
        Public Sub PerformClick()
            If _enabled Then OnClick(EventArgs.Empty)
        End Sub

        Protected Overridable Sub OnClick(e As EventArgs)
            RaiseEvent Click(Me, e)
        End Sub

        ''' <summary>Tells the control showing the item to repaint it.</summary>
        Protected Sub NotifyChanged()
            If Owner IsNot Nothing Then Owner.NotifyChanged()
        End Sub

        ''' <summary>Width the item takes in a bar, in pixels.</summary>
        Friend Overridable Function MeasureWidth(g As Graphics, font As Font) As Integer
            If String.IsNullOrEmpty(_text) Then Return 8
            Return CInt(Math.Ceiling(g.MeasureString(_text, font).Width)) + 8
        End Function

        Friend Overridable Sub Draw(g As Graphics, bounds As Rectangle, font As Font, foreColor As Color)
            If String.IsNullOrEmpty(_text) Then Return
            Dim c As Color = If(_foreColor.IsEmpty, foreColor, _foreColor)
            If Not _enabled Then c = SystemColors.GrayText
            Using b As New SolidBrush(c), sf As New StringFormat()
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Center
                sf.Trimming = StringTrimming.EllipsisCharacter
                sf.FormatFlags = StringFormatFlags.NoWrap
                Dim r As New RectangleF(bounds.X + 4, bounds.Y, Math.Max(0, bounds.Width - 8), bounds.Height)
                g.DrawString(_text, font, b, r, sf)
            End Using
        End Sub
    End Class

    ''' <summary>Ordered items of a status-bar pane or of a list item.</summary>
    Public Class RibbonItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of RibbonItem)

        Friend Changed As Action

        Public Sub New()
        End Sub

        Friend Sub NotifyChanged()
            If Changed IsNot Nothing Then Changed()
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As RibbonItem)
            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
            item.Owner = Me
            MyBase.InsertItem(index, item)
            NotifyChanged()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As RibbonItem)
            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
            Me(index).Owner = Nothing
            item.Owner = Me
            MyBase.SetItem(index, item)
            NotifyChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).Owner = Nothing
            MyBase.RemoveItem(index)
            NotifyChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each it As RibbonItem In Me
                it.Owner = Nothing
            Next
            MyBase.ClearItems()
            NotifyChanged()
        End Sub

        ''' <summary>Adds several items at once.</summary>
        Public Sub AddRange(items As IEnumerable(Of RibbonItem))
            If items Is Nothing Then Return
            For Each it As RibbonItem In items
                Add(it)
            Next
        End Sub
    End Class

    ''' <summary>A text label.</summary>
    Public Class RibbonLabel
        Inherits RibbonItem

        Public Sub New()
        End Sub

        Public Sub New(text As String)
            Me.Text = text
        End Sub
    End Class

    ''' <summary>A vertical separator line.</summary>
    Public Class RibbonSeparator
        Inherits RibbonItem

        Public Sub New()
        End Sub

        Friend Overrides Function MeasureWidth(g As Graphics, font As Font) As Integer
            Return 7
        End Function

        Friend Overrides Sub Draw(g As Graphics, bounds As Rectangle, font As Font, foreColor As Color)
            Dim x As Integer = bounds.X + bounds.Width \ 2
            Using p As New Pen(Color.FromArgb(128, foreColor))
                g.DrawLine(p, x, bounds.Top + 3, x, bounds.Bottom - 4)
            End Using
        End Sub
    End Class

    ''' <summary>An item that holds other items side by side (a row of a list).</summary>
    Public Class RibbonListItem
        Inherits RibbonItem

        Private ReadOnly _items As New RibbonItemCollection()

        Public Sub New()
            _items.Changed = AddressOf NotifyChanged
        End Sub

        Public Sub New(ParamArray items As RibbonItem())
            Me.New()
            If items IsNot Nothing Then _items.AddRange(items)
        End Sub

        Public ReadOnly Property Items As RibbonItemCollection
            Get
                Return _items
            End Get
        End Property

        Friend Overrides Function MeasureWidth(g As Graphics, font As Font) As Integer
            Dim w As Integer = 0
            For Each it As RibbonItem In _items
                If it.Visible Then w += it.MeasureWidth(g, font)
            Next
            Return Math.Max(w, 8)
        End Function

        Friend Overrides Sub Draw(g As Graphics, bounds As Rectangle, font As Font, foreColor As Color)
            Dim x As Integer = bounds.X
            Dim c As Color = If(Me.ForeColor.IsEmpty, foreColor, Me.ForeColor)
            For Each it As RibbonItem In _items
                If Not it.Visible Then Continue For
                Dim w As Integer = it.MeasureWidth(g, font)
                it.Draw(g, New Rectangle(x, bounds.Y, w, bounds.Height), font, c)
                x += w
            Next
        End Sub
    End Class

    ''' <summary>A slider with Minimum, Maximum and Value.</summary>
    Public Class RibbonTrackBar
        Inherits RibbonItem

        Private _minimum As Integer = 0
        Private _maximum As Integer = 100
        Private _value As Integer = 0
        Private _width As Integer = 100

        ''' <summary>Raised whenever Value changes, by code or by the user.</summary>
        Public Event ValueChanged As EventHandler

        ''' <summary>Raised when the user moves the thumb.</summary>
        Public Event Scroll As EventHandler

        Public Sub New()
        End Sub

        Public Property Minimum As Integer
            Get
                Return _minimum
            End Get
            Set(value As Integer)
                _minimum = value
                If _maximum < _minimum Then _maximum = _minimum
                Me.Value = _value
                NotifyChanged()
            End Set
        End Property

        Public Property Maximum As Integer
            Get
                Return _maximum
            End Get
            Set(value As Integer)
                _maximum = value
                If _minimum > _maximum Then _minimum = _maximum
                Me.Value = _value
                NotifyChanged()
            End Set
        End Property

        ''' <summary>Current position, kept between Minimum and Maximum.</summary>
        Public Property Value As Integer
            Get
                Return _value
            End Get
            Set(value As Integer)
                Dim v As Integer = Math.Max(_minimum, Math.Min(_maximum, value))
                If v <> _value Then
                    _value = v
                    NotifyChanged()
                    OnValueChanged(EventArgs.Empty)
                End If
            End Set
        End Property

        Public Property SmallChange As Integer = 1

        Public Property LargeChange As Integer = 5

        ''' <summary>Width of the track in the bar, in pixels.</summary>
        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = Math.Max(20, value)
                NotifyChanged()
            End Set
        End Property

        Protected Overridable Sub OnValueChanged(e As EventArgs)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        Protected Overridable Sub OnScroll(e As EventArgs)
            RaiseEvent Scroll(Me, e)
        End Sub

        ''' <summary>Sets Value as the user does (raising Scroll, and ValueChanged if it changed).</summary>
        Public Sub PerformScroll(newValue As Integer)
            If Not Enabled Then Return
            Me.Value = newValue
            OnScroll(EventArgs.Empty)
        End Sub

        Friend Overrides Function MeasureWidth(g As Graphics, font As Font) As Integer
            Return _width
        End Function

        Private Function TrackRect(bounds As Rectangle) As Rectangle
            Return New Rectangle(bounds.X + 6, bounds.Y + bounds.Height \ 2 - 1, Math.Max(1, bounds.Width - 12), 3)
        End Function

        Friend Function ValueAt(bounds As Rectangle, x As Integer) As Integer
            Dim t As Rectangle = TrackRect(bounds)
            If _maximum <= _minimum Then Return _minimum
            Dim f As Double = (x - t.X) / CDbl(t.Width)
            f = Math.Max(0, Math.Min(1, f))
            Return _minimum + CInt(Math.Round(f * (_maximum - _minimum)))
        End Function

        Friend Overrides Sub Draw(g As Graphics, bounds As Rectangle, font As Font, foreColor As Color)
            Dim t As Rectangle = TrackRect(bounds)
            Using track As New SolidBrush(Color.FromArgb(160, foreColor))
                g.FillRectangle(track, t)
            End Using
            Dim f As Double = If(_maximum > _minimum, (_value - _minimum) / CDbl(_maximum - _minimum), 0)
            Dim cx As Integer = t.X + CInt(Math.Round(f * t.Width))
            Dim thumb As New Rectangle(cx - 4, bounds.Y + 4, 8, Math.Max(4, bounds.Height - 8))
            Using fill As New SolidBrush(If(Enabled, SystemColors.Window, SystemColors.Control)), p As New Pen(foreColor)
                g.FillRectangle(fill, thumb)
                g.DrawRectangle(p, thumb)
            End Using
        End Sub
    End Class

    ''' <summary>Colours of the custom visual style (VisualStyleHolder.CustomStyle).</summary>
    Public Class RibbonCustomStyle
        Private ReadOnly _owner As C1StatusBar

        Friend Sub New(owner As C1StatusBar)
            _owner = owner
        End Sub

        Public Sub SetBrush(brush As StyleBrush, color As Color)
            _owner.SetBrushColor(brush, color)
        End Sub

        Public Function GetBrush(brush As StyleBrush) As Color
            Return _owner.GetBrushColor(brush)
        End Function
    End Class

    ''' <summary>What C1StatusBar.VisualStyleHolder returns.</summary>
    Public Class RibbonVisualStyleHolder
        Private ReadOnly _custom As RibbonCustomStyle

        Friend Sub New(owner As C1StatusBar)
            _custom = New RibbonCustomStyle(owner)
        End Sub

        Public ReadOnly Property CustomStyle As RibbonCustomStyle
            Get
                Return _custom
            End Get
        End Property
    End Class

    ''' <summary>Brush colours of the theme (C1StatusBar.Theme.Brushes).</summary>
    Public Class RibbonThemeBrushes
        Private ReadOnly _owner As C1StatusBar

        Friend Sub New(owner As C1StatusBar)
            _owner = owner
        End Sub

        Public Sub SetColor(brush As StyleBrush, color As Color)
            _owner.SetBrushColor(brush, color)
        End Sub

        Public Function GetColor(brush As StyleBrush) As Color
            Return _owner.GetBrushColor(brush)
        End Function
    End Class

    ''' <summary>What C1StatusBar.Theme returns.</summary>
    Public Class RibbonTheme
        Private ReadOnly _brushes As RibbonThemeBrushes

        Friend Sub New(owner As C1StatusBar)
            _brushes = New RibbonThemeBrushes(owner)
        End Sub

        Public ReadOnly Property Brushes As RibbonThemeBrushes
            Get
                Return _brushes
            End Get
        End Property
    End Class

    ''' <summary>A status bar docked at the bottom of its form, showing two panes of items.</summary>
    Public Class C1StatusBar
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _left As New RibbonItemCollection()
        Private ReadOnly _right As New RibbonItemCollection()
        Private ReadOnly _brushes As New Dictionary(Of StyleBrush, Color)
        Private ReadOnly _holder As RibbonVisualStyleHolder
        Private ReadOnly _theme As RibbonTheme
        Private ReadOnly _tip As New ToolTip()
        Private _visualStyle As VisualStyle = VisualStyle.Office2007Blue
        Private _layout As New List(Of KeyValuePair(Of RibbonItem, Rectangle))
        Private _hot As RibbonItem
        Private _dragTrack As RibbonTrackBar
        Private _dragBounds As Rectangle

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            _left.Changed = AddressOf ItemsChanged
            _right.Changed = AddressOf ItemsChanged
            _holder = New RibbonVisualStyleHolder(Me)
            _theme = New RibbonTheme(Me)
            Dock = DockStyle.Bottom
            TabStop = False
        End Sub

        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(300, 23)
            End Get
        End Property

        <DefaultValue(GetType(DockStyle), "Bottom")>
        Public Overrides Property Dock As DockStyle
            Get
                Return MyBase.Dock
            End Get
            Set(value As DockStyle)
                MyBase.Dock = value
            End Set
        End Property

        ''' <summary>Items shown from the left edge.</summary>
        Public ReadOnly Property LeftPaneItems As RibbonItemCollection
            Get
                Return _left
            End Get
        End Property

        ''' <summary>Items shown against the right edge.</summary>
        Public ReadOnly Property RightPaneItems As RibbonItemCollection
            Get
                Return _right
            End Get
        End Property

        Public Property VisualStyle As VisualStyle
            Get
                Return _visualStyle
            End Get
            Set(value As VisualStyle)
                _visualStyle = value
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property VisualStyleHolder As RibbonVisualStyleHolder
            Get
                Return _holder
            End Get
        End Property

        Public ReadOnly Property Theme As RibbonTheme
            Get
                Return _theme
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Friend Sub SetBrushColor(brush As StyleBrush, color As Color)
            _brushes(brush) = color
            Invalidate()
        End Sub

        Friend Function GetBrushColor(brush As StyleBrush) As Color
            Dim c As Color
            If _brushes.TryGetValue(brush, c) Then Return c
            Return Color.Empty
        End Function

        Private Sub ItemsChanged()
            Invalidate()
        End Sub

        ''' <summary>The item drawn at a point of the client area (Nothing if none).</summary>
        Public Function HitTest(p As Point) As RibbonItem
            Dim bounds As Rectangle
            Return HitTest(p, bounds)
        End Function

        Private Function HitTest(p As Point, ByRef bounds As Rectangle) As RibbonItem
            EnsureLayout()
            For Each kv As KeyValuePair(Of RibbonItem, Rectangle) In _layout
                If kv.Value.Contains(p) Then
                    bounds = kv.Value
                    Return kv.Key
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>Where an item is drawn (Rectangle.Empty if it is not shown).</summary>
        Public Function GetItemBounds(item As RibbonItem) As Rectangle
            EnsureLayout()
            For Each kv As KeyValuePair(Of RibbonItem, Rectangle) In _layout
                If kv.Key Is item Then Return kv.Value
            Next
            Return Rectangle.Empty
        End Function

        Private Sub EnsureLayout()
            Using g As Graphics = CreateGraphics()
                ComputeLayout(g)
            End Using
        End Sub

        Private Sub ComputeLayout(g As Graphics)
            Dim result As New List(Of KeyValuePair(Of RibbonItem, Rectangle))
            Dim h As Integer = ClientSize.Height
            Dim x As Integer = 2
            For Each it As RibbonItem In _left
                If Not it.Visible Then Continue For
                Dim w As Integer = it.MeasureWidth(g, Font)
                result.Add(New KeyValuePair(Of RibbonItem, Rectangle)(it, New Rectangle(x, 0, w, h)))
                x += w
            Next
            Dim r As Integer = ClientSize.Width - 2
            For i As Integer = _right.Count - 1 To 0 Step -1
                Dim it As RibbonItem = _right(i)
                If Not it.Visible Then Continue For
                Dim w As Integer = it.MeasureWidth(g, Font)
                r -= w
                result.Add(New KeyValuePair(Of RibbonItem, Rectangle)(it, New Rectangle(r, 0, w, h)))
            Next
            _layout = result
        End Sub

        Private Sub StyleColors(ByRef top As Color, ByRef bottom As Color, ByRef text As Color)
            Select Case _visualStyle
                Case VisualStyle.Office2007Blue
                    top = Color.FromArgb(221, 236, 254) : bottom = Color.FromArgb(191, 219, 255) : text = Color.FromArgb(21, 66, 139)
                Case VisualStyle.Office2007Silver
                    top = Color.FromArgb(241, 244, 248) : bottom = Color.FromArgb(208, 212, 221) : text = Color.Black
                Case VisualStyle.Office2007Black
                    top = Color.FromArgb(86, 86, 86) : bottom = Color.FromArgb(48, 48, 48) : text = Color.White
                Case VisualStyle.Office2010Blue
                    top = Color.FromArgb(220, 231, 245) : bottom = Color.FromArgb(200, 216, 237) : text = Color.FromArgb(30, 57, 91)
                Case VisualStyle.Office2010Silver
                    top = Color.FromArgb(239, 241, 243) : bottom = Color.FromArgb(219, 222, 226) : text = Color.FromArgb(59, 59, 59)
                Case VisualStyle.Office2010Black
                    top = Color.FromArgb(110, 110, 110) : bottom = Color.FromArgb(70, 70, 70) : text = Color.White
                Case VisualStyle.Windows7
                    top = Color.FromArgb(240, 240, 240) : bottom = Color.FromArgb(225, 225, 225) : text = Color.Black
                Case Else
                    top = BackColor : bottom = BackColor : text = ForeColor
            End Select
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim top, bottom, text As Color
            StyleColors(top, bottom, text)
            Dim rc As Rectangle = ClientRectangle
            If rc.Width <= 0 OrElse rc.Height <= 0 Then Return
            Using bg As New LinearGradientBrush(rc, top, bottom, 90.0F)
                g.FillRectangle(bg, rc)
            End Using
            Using border As New Pen(ControlPaint.Dark(bottom))
                g.DrawLine(border, rc.Left, rc.Top, rc.Right, rc.Top)
            End Using
            ComputeLayout(g)
            Dim hotColor As Color = GetBrushColor(StyleBrush.ButtonHot)
            If hotColor.IsEmpty Then hotColor = Color.FromArgb(255, 231, 162)
            For Each kv As KeyValuePair(Of RibbonItem, Rectangle) In _layout
                If kv.Key Is _hot AndAlso kv.Key.Enabled AndAlso Not TypeOf kv.Key Is RibbonSeparator Then
                    Using hb As New SolidBrush(hotColor)
                        g.FillRectangle(hb, Rectangle.Inflate(kv.Value, 0, -2))
                    End Using
                End If
                kv.Key.Draw(g, kv.Value, Font, text)
            Next
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button <> MouseButtons.Left Then Return
            Dim bounds As Rectangle
            Dim item As RibbonItem = HitTest(e.Location, bounds)
            Dim track As RibbonTrackBar = TryCast(item, RibbonTrackBar)
            If track IsNot Nothing AndAlso track.Enabled Then
                _dragTrack = track
                _dragBounds = bounds
                track.PerformScroll(track.ValueAt(bounds, e.X))
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If _dragTrack IsNot Nothing Then
                _dragTrack.PerformScroll(_dragTrack.ValueAt(_dragBounds, e.X))
                Return
            End If
            Dim item As RibbonItem = HitTest(e.Location)
            If item IsNot _hot Then
                _hot = item
                _tip.SetToolTip(Me, If(item Is Nothing, Nothing, item.ToolTip))
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            If _hot IsNot Nothing Then
                _hot = Nothing
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If _dragTrack IsNot Nothing Then
                _dragTrack = Nothing
                Return
            End If
            If e.Button <> MouseButtons.Left Then Return
            Dim item As RibbonItem = HitTest(e.Location)
            If item IsNot Nothing AndAlso Not TypeOf item Is RibbonTrackBar Then item.PerformClick()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _tip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
