' Stand-in for ComponentOne TileControl (C1.Win.C1Tile), surface: shared/thirdparty/C1Tile.md.
'
' C1TileControl shows its Groups side by side (Orientation = Horizontal, the default) or one
' below the other (Vertical). Each group draws its Text as a header and lays its tiles out on a
' grid of cells (CellWidth x CellHeight, CellSpacing apart); a tile covers HorizontalSize x
' VerticalSize cells. A tile is a filled rectangle in its colours (tile BackColor/ForeColor, else
' the control's TileBackColor/TileForeColor; HotBackColor/HotForeColor under the mouse;
' CheckBackColor/HotCheckBackColor when checked; TileBorderColor around it) with its content drawn
' by its Template (else the control's DefaultTemplate; with no elements: Text, then Text1 below).
' A left click on a tile raises that tile's Click (sender = the Tile) and then the control's
' TileClicked; with AllowChecking a right click checks/unchecks it (TileChecked).
'
' Templates are trees of elements: PanelElement (Children stacked along Orientation, ChildSpacing
' apart), TextElement (tile text picked by TextSelector, or its own Text), ImageElement (tile Image
' picked by ImageSelector, or its own Image). Template.Elements and PanelElement.Children are
' ElementCollection = Collection(Of BaseElement), as the program's designer code casts them.

Imports System.ComponentModel
Imports System.Collections.ObjectModel

Namespace Global.C1.Win.C1Tile

#Region "Enums"

    Public Enum LayoutOrientation
        Horizontal = 0
        Vertical = 1
    End Enum

    ''' <summary>Which text of the tile a TextElement shows.</summary>
    Public Enum TextSelector
        Unbound = 0
        Text = 1
        Text1 = 2
    End Enum

    ''' <summary>Which image of the tile an ImageElement shows.</summary>
    Public Enum ImageSelector
        Unbound = 0
        Image = 1
        Symbol = 2
    End Enum

    ''' <summary>Which colour of the tile an element uses for its text.</summary>
    Public Enum ForeColorSelector
        Unbound = 0
        ForeColor = 1
    End Enum

    ''' <summary>Which integer value of the tile an element uses.</summary>
    Public Enum IntValueSelector
        Unbound = 0
        IntValue = 1
    End Enum

    ''' <summary>
    ''' Built-in symbol of a tile. The program only casts numbers to it (CType(223, TileSymbol));
    ''' the stand-in keeps the number and draws no glyph for it.
    ''' </summary>
    Public Enum TileSymbol
        None = 0
    End Enum

#End Region

    ''' <summary>Something in the tile tree that tells its parent when it changed.</summary>
    Friend Interface ITileNode
        Sub NotifyChanged()
    End Interface

    ''' <summary>Arguments of the tile events of <see cref="C1TileControl"/>.</summary>
    Public Class TileEventArgs
        Inherits EventArgs

        Private ReadOnly _tile As Tile

        Public Sub New(tile As Tile)
            _tile = tile
        End Sub

        Public ReadOnly Property Tile As Tile
            Get
                Return _tile
            End Get
        End Property
    End Class

    Public Delegate Sub TileEventHandler(sender As Object, e As TileEventArgs)

#Region "Tile, Group and their collections"

    ''' <summary>A tile: a clickable rectangle of one or more cells.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class Tile
        Inherits Component
        Implements ITileNode

        Private _text As String = ""
        Private _text1 As String = ""
        Private _backColor As Color = Color.Empty
        Private _foreColor As Color = Color.Empty
        Private _image As Image
        Private _symbol As TileSymbol = TileSymbol.None
        Private _intValue As Integer
        Private _horizontalSize As Integer = 1
        Private _verticalSize As Integer = 1
        Private _template As Template
        Private _visible As Boolean = True
        Private _enabled As Boolean = True
        Private _checked As Boolean

        Friend Parent As ITileNode

        ''' <summary>Raised when the tile is clicked (sender = the tile).</summary>
        Public Event Click As EventHandler

        Public Sub New()
        End Sub

        Public Property Name As String = ""

        Public Property Tag As Object

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                Changed()
            End Set
        End Property

        ''' <summary>Second text (subtitle) of the tile.</summary>
        Public Property Text1 As String
            Get
                Return _text1
            End Get
            Set(value As String)
                _text1 = If(value, "")
                Changed()
            End Set
        End Property

        ''' <summary>Fill colour; Color.Empty = the control's TileBackColor.</summary>
        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                _backColor = value
                Changed()
            End Set
        End Property

        ''' <summary>Text colour; Color.Empty = the control's TileForeColor.</summary>
        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                _foreColor = value
                Changed()
            End Set
        End Property

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                Changed()
            End Set
        End Property

        Public Property Symbol As TileSymbol
            Get
                Return _symbol
            End Get
            Set(value As TileSymbol)
                _symbol = value
                Changed()
            End Set
        End Property

        Public Property IntValue As Integer
            Get
                Return _intValue
            End Get
            Set(value As Integer)
                _intValue = value
                Changed()
            End Set
        End Property

        ''' <summary>Width of the tile in cells (at least 1).</summary>
        <DefaultValue(1)>
        Public Property HorizontalSize As Integer
            Get
                Return _horizontalSize
            End Get
            Set(value As Integer)
                _horizontalSize = Math.Max(1, value)
                Changed()
            End Set
        End Property

        ''' <summary>Height of the tile in cells (at least 1).</summary>
        <DefaultValue(1)>
        Public Property VerticalSize As Integer
            Get
                Return _verticalSize
            End Get
            Set(value As Integer)
                _verticalSize = Math.Max(1, value)
                Changed()
            End Set
        End Property

        ''' <summary>Template that draws the tile's content; Nothing = the control's DefaultTemplate.</summary>
        Public Property Template As Template
            Get
                Return _template
            End Get
            Set(value As Template)
                _template = value
                Changed()
            End Set
        End Property

        <DefaultValue(True)>
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Changed()
            End Set
        End Property

        <DefaultValue(True)>
        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                Changed()
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                _checked = value
                Changed()
            End Set
        End Property

        ''' <summary>The group that holds the tile (Nothing when in none).</summary>
        Public ReadOnly Property Group As Group
            Get
                Dim tiles As TileCollection = TryCast(Parent, TileCollection)
                If tiles Is Nothing Then Return Nothing
                Return tiles.Owner
            End Get
        End Property

        ''' <summary>The control that shows the tile (Nothing when not shown).</summary>
        Public ReadOnly Property TileControl As C1TileControl
            Get
                Dim g As Group = Me.Group
                If g Is Nothing Then Return Nothing
                Return g.TileControl
            End Get
        End Property

        ''' <summary>Raises <see cref="Click"/> (and the control's TileClicked) as a mouse click does.</summary>
        Public Sub PerformClick()
            If Not _enabled Then Return
            OnClick(EventArgs.Empty)
            Dim owner As C1TileControl = TileControl
            If owner IsNot Nothing Then owner.RaiseTileClicked(Me)
        End Sub

        Protected Overridable Sub OnClick(e As EventArgs)
            RaiseEvent Click(Me, e)
        End Sub

        Private Sub Changed()
            If Parent IsNot Nothing Then Parent.NotifyChanged()
        End Sub

        Private Sub NotifyChanged() Implements ITileNode.NotifyChanged
            Changed()
        End Sub
    End Class

    ''' <summary>The tiles of a group, in display order.</summary>
    Public Class TileCollection
        Inherits Collection(Of Tile)
        Implements ITileNode

        Private ReadOnly _owner As Group

        Friend Sub New(owner As Group)
            _owner = owner
        End Sub

        Friend ReadOnly Property Owner As Group
            Get
                Return _owner
            End Get
        End Property

        Private Sub NotifyChanged() Implements ITileNode.NotifyChanged
            _owner.NotifyChangedFromChild()
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Tile)
            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
            item.Parent = Me
            MyBase.InsertItem(index, item)
            NotifyChanged()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As Tile)
            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
            Me(index).Parent = Nothing
            item.Parent = Me
            MyBase.SetItem(index, item)
            NotifyChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).Parent = Nothing
            MyBase.RemoveItem(index)
            NotifyChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each t As Tile In Me
                t.Parent = Nothing
            Next
            MyBase.ClearItems()
            NotifyChanged()
        End Sub
    End Class

    ''' <summary>A titled group of tiles.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class Group
        Inherits Component

        Private ReadOnly _tiles As TileCollection
        Private _text As String = ""

        Friend Parent As GroupCollection

        Public Sub New()
            _tiles = New TileCollection(Me)
        End Sub

        Public Property Name As String = ""

        Public Property Tag As Object

        ''' <summary>Header text drawn above the group's tiles.</summary>
        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                NotifyChangedFromChild()
            End Set
        End Property

        Public ReadOnly Property Tiles As TileCollection
            Get
                Return _tiles
            End Get
        End Property

        ''' <summary>The control that shows the group (Nothing when in none).</summary>
        Public ReadOnly Property TileControl As C1TileControl
            Get
                If Parent Is Nothing Then Return Nothing
                Return Parent.Owner
            End Get
        End Property

        Friend Sub NotifyChangedFromChild()
            If Parent IsNot Nothing Then Parent.Owner.ModelChanged()
        End Sub
    End Class

    ''' <summary>The groups of a tile control, in display order.</summary>
    Public Class GroupCollection
        Inherits Collection(Of Group)

        Private ReadOnly _owner As C1TileControl

        Friend Sub New(owner As C1TileControl)
            _owner = owner
        End Sub

        Friend ReadOnly Property Owner As C1TileControl
            Get
                Return _owner
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As Group)
            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
            item.Parent = Me
            MyBase.InsertItem(index, item)
            _owner.ModelChanged()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As Group)
            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
            Me(index).Parent = Nothing
            item.Parent = Me
            MyBase.SetItem(index, item)
            _owner.ModelChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).Parent = Nothing
            MyBase.RemoveItem(index)
            _owner.ModelChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each g As Group In Me
                g.Parent = Nothing
            Next
            MyBase.ClearItems()
            _owner.ModelChanged()
        End Sub
    End Class

#End Region

#Region "Templates and elements"

    ''' <summary>Describes how a tile's content is drawn.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class Template
        Inherits Component
        Implements ITileNode

        Private ReadOnly _elements As ElementCollection

        Friend Parent As ITileNode

        Public Sub New()
            _elements = New ElementCollection(Me)
        End Sub

        Public Property Name As String = ""

        Public Property Description As String = ""

        Public Property Tag As Object

        ''' <summary>Top-level elements; each is placed in the whole tile by its Alignment.</summary>
        Public ReadOnly Property Elements As ElementCollection
            Get
                Return _elements
            End Get
        End Property

        Private Sub NotifyChanged() Implements ITileNode.NotifyChanged
            If Parent IsNot Nothing Then Parent.NotifyChanged()
        End Sub
    End Class

    ''' <summary>The templates of a tile control.</summary>
    Public Class TemplateCollection
        Inherits Collection(Of Template)

        Private ReadOnly _owner As C1TileControl

        Friend Sub New(owner As C1TileControl)
            _owner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Template)
            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
            item.Parent = _owner
            MyBase.InsertItem(index, item)
            _owner.ModelChanged()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As Template)
            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
            item.Parent = _owner
            MyBase.SetItem(index, item)
            _owner.ModelChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            _owner.ModelChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            _owner.ModelChanged()
        End Sub
    End Class

    ''' <summary>Elements of a template or of a panel.</summary>
    Public Class ElementCollection
        Inherits Collection(Of BaseElement)
        Implements ITileNode

        Private ReadOnly _owner As ITileNode

        Friend Sub New(owner As ITileNode)
            _owner = owner
        End Sub

        Private Sub NotifyChanged() Implements ITileNode.NotifyChanged
            If _owner IsNot Nothing Then _owner.NotifyChanged()
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As BaseElement)
            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
            item.Parent = Me
            MyBase.InsertItem(index, item)
            NotifyChanged()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As BaseElement)
            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
            item.Parent = Me
            MyBase.SetItem(index, item)
            NotifyChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            NotifyChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            NotifyChanged()
        End Sub
    End Class

    ''' <summary>What an element needs to measure and draw itself for one tile.</summary>
    Friend NotInheritable Class RenderContext
        Public Graphics As Graphics
        Public Tile As Tile
        Public Font As Font
        Public ForeColor As Color
    End Class

    ''' <summary>Base of all template elements.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public MustInherit Class BaseElement
        Inherits Component
        Implements ITileNode

        Private _alignment As ContentAlignment = ContentAlignment.TopLeft
        Private _margin As Padding = Padding.Empty
        Private _foreColor As Color = Color.Empty
        Private _foreColorSelector As ForeColorSelector = ForeColorSelector.Unbound
        Private _visible As Boolean = True

        Friend Parent As ITileNode

        Public Property Name As String = ""

        Public Property Tag As Object

        ''' <summary>Where the element sits in the space its container gives it.</summary>
        Public Property Alignment As ContentAlignment
            Get
                Return _alignment
            End Get
            Set(value As ContentAlignment)
                _alignment = value
                Changed()
            End Set
        End Property

        ''' <summary>Space kept free around the element.</summary>
        Public Property Margin As Padding
            Get
                Return _margin
            End Get
            Set(value As Padding)
                _margin = value
                Changed()
            End Set
        End Property

        ''' <summary>Text colour of the element (Color.Empty = the tile's).</summary>
        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                _foreColor = value
                Changed()
            End Set
        End Property

        ''' <summary>ForeColor = always use the tile's text colour.</summary>
        Public Property ForeColorSelector As ForeColorSelector
            Get
                Return _foreColorSelector
            End Get
            Set(value As ForeColorSelector)
                _foreColorSelector = value
                Changed()
            End Set
        End Property

        <DefaultValue(True)>
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Changed()
            End Set
        End Property

        Protected Sub Changed()
            If Parent IsNot Nothing Then Parent.NotifyChanged()
        End Sub

        Private Sub NotifyChanged() Implements ITileNode.NotifyChanged
            Changed()
        End Sub

        Friend Function ResolveForeColor(ctx As RenderContext) As Color
            If _foreColorSelector = ForeColorSelector.Unbound AndAlso Not _foreColor.IsEmpty Then Return _foreColor
            Return ctx.ForeColor
        End Function

        ''' <summary>Size of the content (without Margin) when given at most <paramref name="available"/>.</summary>
        Friend MustOverride Function MeasureContent(ctx As RenderContext, available As Size) As Size

        ''' <summary>Draws the content into <paramref name="bounds"/> (without Margin).</summary>
        Friend MustOverride Sub DrawContent(ctx As RenderContext, bounds As Rectangle)

        ''' <summary>Size including Margin.</summary>
        Friend Function Measure(ctx As RenderContext, available As Size) As Size
            If Not _visible Then Return Size.Empty
            Dim inner As New Size(Math.Max(0, available.Width - _margin.Horizontal), Math.Max(0, available.Height - _margin.Vertical))
            Dim s As Size = MeasureContent(ctx, inner)
            Return New Size(s.Width + _margin.Horizontal, s.Height + _margin.Vertical)
        End Function

        ''' <summary>Places the element in <paramref name="area"/> by its Alignment and draws it.</summary>
        Friend Sub Render(ctx As RenderContext, area As Rectangle)
            If Not _visible Then Return
            Dim outer As Size = Measure(ctx, area.Size)
            Dim w As Integer = Math.Min(outer.Width, area.Width)
            Dim h As Integer = Math.Min(outer.Height, area.Height)
            Dim x As Integer = area.X
            Dim y As Integer = area.Y
            Select Case _alignment
                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                    x = area.X + (area.Width - w) \ 2
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                    x = area.Right - w
            End Select
            Select Case _alignment
                Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight
                    y = area.Y + (area.Height - h) \ 2
                Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                    y = area.Bottom - h
            End Select
            Dim inner As New Rectangle(x + _margin.Left, y + _margin.Top,
                                       Math.Max(0, w - _margin.Horizontal), Math.Max(0, h - _margin.Vertical))
            DrawContent(ctx, inner)
        End Sub
    End Class

    ''' <summary>Stacks its children along Orientation, ChildSpacing pixels apart.</summary>
    Public Class PanelElement
        Inherits BaseElement

        Private ReadOnly _children As ElementCollection
        Private _orientation As LayoutOrientation = LayoutOrientation.Horizontal
        Private _childSpacing As Integer

        Public Sub New()
            _children = New ElementCollection(Me)
        End Sub

        Public ReadOnly Property Children As ElementCollection
            Get
                Return _children
            End Get
        End Property

        Public Property Orientation As LayoutOrientation
            Get
                Return _orientation
            End Get
            Set(value As LayoutOrientation)
                _orientation = value
                Changed()
            End Set
        End Property

        Public Property ChildSpacing As Integer
            Get
                Return _childSpacing
            End Get
            Set(value As Integer)
                _childSpacing = Math.Max(0, value)
                Changed()
            End Set
        End Property

        Friend Overrides Function MeasureContent(ctx As RenderContext, available As Size) As Size
            Dim main As Integer = 0
            Dim cross As Integer = 0
            Dim count As Integer = 0
            Dim remaining As Size = available
            For Each child As BaseElement In _children
                If Not child.Visible Then Continue For
                Dim s As Size = child.Measure(ctx, remaining)
                If count > 0 Then main += _childSpacing
                count += 1
                If _orientation = LayoutOrientation.Vertical Then
                    main += s.Height
                    cross = Math.Max(cross, s.Width)
                    remaining = New Size(available.Width, Math.Max(0, available.Height - main - _childSpacing))
                Else
                    main += s.Width
                    cross = Math.Max(cross, s.Height)
                    remaining = New Size(Math.Max(0, available.Width - main - _childSpacing), available.Height)
                End If
            Next
            If _orientation = LayoutOrientation.Vertical Then
                Return New Size(Math.Min(cross, available.Width), Math.Min(main, available.Height))
            End If
            Return New Size(Math.Min(main, available.Width), Math.Min(cross, available.Height))
        End Function

        Friend Overrides Sub DrawContent(ctx As RenderContext, bounds As Rectangle)
            Dim pos As Integer = If(_orientation = LayoutOrientation.Vertical, bounds.Y, bounds.X)
            Dim first As Boolean = True
            For Each child As BaseElement In _children
                If Not child.Visible Then Continue For
                If Not first Then pos += _childSpacing
                first = False
                Dim area As Rectangle
                If _orientation = LayoutOrientation.Vertical Then
                    Dim rest As New Size(bounds.Width, Math.Max(0, bounds.Bottom - pos))
                    Dim s As Size = child.Measure(ctx, rest)
                    area = New Rectangle(bounds.X, pos, bounds.Width, Math.Min(s.Height, rest.Height))
                    pos += area.Height
                Else
                    Dim rest As New Size(Math.Max(0, bounds.Right - pos), bounds.Height)
                    Dim s As Size = child.Measure(ctx, rest)
                    area = New Rectangle(pos, bounds.Y, Math.Min(s.Width, rest.Width), bounds.Height)
                    pos += area.Width
                End If
                If area.Width > 0 AndAlso area.Height > 0 Then child.Render(ctx, area)
            Next
        End Sub
    End Class

    ''' <summary>Draws a text: the tile's (TextSelector) or its own Text.</summary>
    Public Class TextElement
        Inherits BaseElement

        Private _text As String = ""
        Private _textSelector As TextSelector = TextSelector.Text
        Private _font As Font
        Private _fontSize As Single

        Public Sub New()
        End Sub

        ''' <summary>Own text, shown when TextSelector is Unbound.</summary>
        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                Changed()
            End Set
        End Property

        Public Property TextSelector As TextSelector
            Get
                Return _textSelector
            End Get
            Set(value As TextSelector)
                _textSelector = value
                Changed()
            End Set
        End Property

        ''' <summary>Font of the text (Nothing = the control's Font).</summary>
        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(value As Font)
                _font = value
                Changed()
            End Set
        End Property

        ''' <summary>Font size in points (0 = the size of Font).</summary>
        Public Property FontSize As Single
            Get
                Return _fontSize
            End Get
            Set(value As Single)
                _fontSize = Math.Max(0.0F, value)
                Changed()
            End Set
        End Property

        Friend Function ResolveText(tile As Tile) As String
            Select Case _textSelector
                Case TextSelector.Text : Return If(tile Is Nothing, "", tile.Text)
                Case TextSelector.Text1 : Return If(tile Is Nothing, "", tile.Text1)
                Case Else : Return _text
            End Select
        End Function

        Private Function CreateFont(ctx As RenderContext) As Font
            Dim baseFont As Font = If(_font, ctx.Font)
            If _fontSize > 0 AndAlso Math.Abs(_fontSize - baseFont.SizeInPoints) > 0.01F Then
                Return New Font(baseFont.FontFamily, _fontSize, baseFont.Style, GraphicsUnit.Point)
            End If
            Return Nothing
        End Function

        Private Shared Function NewFormat() As StringFormat
            Dim sf As New StringFormat()
            sf.Trimming = StringTrimming.EllipsisWord
            Return sf
        End Function

        Friend Overrides Function MeasureContent(ctx As RenderContext, available As Size) As Size
            Dim s As String = ResolveText(ctx.Tile)
            If String.IsNullOrEmpty(s) OrElse available.Width <= 0 Then Return Size.Empty
            Dim own As Font = CreateFont(ctx)
            Try
                Using sf As StringFormat = NewFormat()
                    Dim sz As SizeF = ctx.Graphics.MeasureString(s, If(own, If(_font, ctx.Font)), available.Width, sf)
                    Return New Size(Math.Min(available.Width, CInt(Math.Ceiling(sz.Width))), Math.Min(available.Height, CInt(Math.Ceiling(sz.Height))))
                End Using
            Finally
                If own IsNot Nothing Then own.Dispose()
            End Try
        End Function

        Friend Overrides Sub DrawContent(ctx As RenderContext, bounds As Rectangle)
            Dim s As String = ResolveText(ctx.Tile)
            If String.IsNullOrEmpty(s) Then Return
            Dim own As Font = CreateFont(ctx)
            Try
                Using b As New SolidBrush(ResolveForeColor(ctx)), sf As StringFormat = NewFormat()
                    ctx.Graphics.DrawString(s, If(own, If(_font, ctx.Font)), b, bounds, sf)
                End Using
            Finally
                If own IsNot Nothing Then own.Dispose()
            End Try
        End Sub
    End Class

    ''' <summary>Draws an image: the tile's (ImageSelector) or its own Image, scaled to fit.</summary>
    Public Class ImageElement
        Inherits BaseElement

        Private _image As Image
        Private _imageSelector As ImageSelector = ImageSelector.Image
        Private _symbol As TileSymbol = TileSymbol.None

        Public Sub New()
        End Sub

        ''' <summary>Own image, shown when ImageSelector is Unbound.</summary>
        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                Changed()
            End Set
        End Property

        Public Property ImageSelector As ImageSelector
            Get
                Return _imageSelector
            End Get
            Set(value As ImageSelector)
                _imageSelector = value
                Changed()
            End Set
        End Property

        ''' <summary>Own symbol (no glyph is drawn for symbols by the stand-in).</summary>
        Public Property Symbol As TileSymbol
            Get
                Return _symbol
            End Get
            Set(value As TileSymbol)
                _symbol = value
                Changed()
            End Set
        End Property

        Private Function ResolveImage(tile As Tile) As Image
            Select Case _imageSelector
                Case ImageSelector.Image : Return If(tile Is Nothing, Nothing, tile.Image)
                Case ImageSelector.Unbound : Return _image
                Case Else : Return Nothing
            End Select
        End Function

        Friend Overrides Function MeasureContent(ctx As RenderContext, available As Size) As Size
            Dim img As Image = ResolveImage(ctx.Tile)
            If img Is Nothing Then Return Size.Empty
            Return Fit(img.Size, available)
        End Function

        Friend Overrides Sub DrawContent(ctx As RenderContext, bounds As Rectangle)
            Dim img As Image = ResolveImage(ctx.Tile)
            If img Is Nothing OrElse bounds.Width <= 0 OrElse bounds.Height <= 0 Then Return
            Dim s As Size = Fit(img.Size, bounds.Size)
            ctx.Graphics.DrawImage(img, New Rectangle(bounds.X + (bounds.Width - s.Width) \ 2, bounds.Y + (bounds.Height - s.Height) \ 2, s.Width, s.Height))
        End Sub

        Private Shared Function Fit(size As Size, available As Size) As Size
            If size.Width <= 0 OrElse size.Height <= 0 Then Return Size.Empty
            Dim f As Double = Math.Min(1.0R, Math.Min(available.Width / CDbl(size.Width), available.Height / CDbl(size.Height)))
            Return New Size(CInt(size.Width * f), CInt(size.Height * f))
        End Function
    End Class

#End Region

    ''' <summary>A Windows-8-style tile menu: groups of coloured, clickable tiles.</summary>
    <DefaultEvent("TileClicked")>
    Public Class C1TileControl
        Inherits ScrollableControl
        Implements ITileNode

        Private ReadOnly _groups As GroupCollection
        Private ReadOnly _templates As TemplateCollection
        Private ReadOnly _defaultTemplate As Template

        Private _orientation As LayoutOrientation = LayoutOrientation.Horizontal
        Private _cellWidth As Integer = 120
        Private _cellHeight As Integer = 100
        Private _cellSpacing As Integer = 10
        Private _groupSpacing As Integer = 30
        Private _groupPadding As New Padding(4, 40, 4, 10)
        Private _groupTextX As Integer = 4
        Private _groupTextY As Integer = 4
        Private _groupFont As Font
        Private _groupForeColor As Color = Color.Empty
        Private _tileBackColor As Color = Color.FromArgb(27, 161, 226)
        Private _tileForeColor As Color = Color.White
        Private _tileBorderColor As Color = Color.Empty
        Private _hotBackColor As Color = Color.Empty
        Private _hotForeColor As Color = Color.Empty
        Private _checkBackColor As Color = Color.Empty
        Private _hotCheckBackColor As Color = Color.Empty
        Private _allowChecking As Boolean

        ' Layout computed from the model (client coordinates without scrolling).
        Private _layoutValid As Boolean
        Private ReadOnly _tileRects As New List(Of KeyValuePair(Of Tile, Rectangle))
        Private ReadOnly _groupRects As New List(Of KeyValuePair(Of Group, Rectangle))
        Private _hotTile As Tile
        Private _pressedTile As Tile

        ''' <summary>Raised after a tile's own Click when the user clicks a tile.</summary>
        Public Event TileClicked As TileEventHandler

        ''' <summary>Raised when a tile is checked or unchecked by the user (AllowChecking).</summary>
        Public Event TileChecked As TileEventHandler

        Public Sub New()
            _groups = New GroupCollection(Me)
            _templates = New TemplateCollection(Me)
            _defaultTemplate = New Template()
            _defaultTemplate.Parent = Me
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or
                     ControlStyles.Selectable, True)
            AutoScroll = True
        End Sub

        Protected Overrides ReadOnly Property DefaultPadding As Padding
            Get
                Return New Padding(20, 10, 20, 10)
            End Get
        End Property

        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(400, 300)
            End Get
        End Property

#Region "Properties"

        Public ReadOnly Property Groups As GroupCollection
            Get
                Return _groups
            End Get
        End Property

        Public ReadOnly Property Templates As TemplateCollection
            Get
                Return _templates
            End Get
        End Property

        ''' <summary>Template of tiles that have none of their own.</summary>
        Public ReadOnly Property DefaultTemplate As Template
            Get
                Return _defaultTemplate
            End Get
        End Property

        ''' <summary>Horizontal: groups side by side, tiles filling columns; Vertical: groups stacked, tiles filling rows.</summary>
        Public Property Orientation As LayoutOrientation
            Get
                Return _orientation
            End Get
            Set(value As LayoutOrientation)
                _orientation = value
                ModelChanged()
            End Set
        End Property

        Public Property CellWidth As Integer
            Get
                Return _cellWidth
            End Get
            Set(value As Integer)
                _cellWidth = Math.Max(1, value)
                ModelChanged()
            End Set
        End Property

        Public Property CellHeight As Integer
            Get
                Return _cellHeight
            End Get
            Set(value As Integer)
                _cellHeight = Math.Max(1, value)
                ModelChanged()
            End Set
        End Property

        ''' <summary>Space between two cells (and two tiles), in pixels.</summary>
        Public Property CellSpacing As Integer
            Get
                Return _cellSpacing
            End Get
            Set(value As Integer)
                _cellSpacing = Math.Max(0, value)
                ModelChanged()
            End Set
        End Property

        ''' <summary>Space between two groups, in pixels.</summary>
        Public Property GroupSpacing As Integer
            Get
                Return _groupSpacing
            End Get
            Set(value As Integer)
                _groupSpacing = Math.Max(0, value)
                ModelChanged()
            End Set
        End Property

        ''' <summary>Space inside a group around its tiles; Top holds the header text.</summary>
        Public Property GroupPadding As Padding
            Get
                Return _groupPadding
            End Get
            Set(value As Padding)
                _groupPadding = value
                ModelChanged()
            End Set
        End Property

        ''' <summary>X offset of a group's header text from the group's left edge.</summary>
        Public Property GroupTextX As Integer
            Get
                Return _groupTextX
            End Get
            Set(value As Integer)
                _groupTextX = value
                ModelChanged()
            End Set
        End Property

        ''' <summary>Y offset of a group's header text from the group's top edge.</summary>
        Public Property GroupTextY As Integer
            Get
                Return _groupTextY
            End Get
            Set(value As Integer)
                _groupTextY = value
                ModelChanged()
            End Set
        End Property

        ''' <summary>Font of the group headers (Nothing = the control's Font, enlarged).</summary>
        Public Property GroupFont As Font
            Get
                Return _groupFont
            End Get
            Set(value As Font)
                _groupFont = value
                ModelChanged()
            End Set
        End Property

        ''' <summary>Colour of the group headers (Color.Empty = ForeColor).</summary>
        Public Property GroupForeColor As Color
            Get
                Return _groupForeColor
            End Get
            Set(value As Color)
                _groupForeColor = value
                Invalidate()
            End Set
        End Property

        Public Property TileBackColor As Color
            Get
                Return _tileBackColor
            End Get
            Set(value As Color)
                _tileBackColor = value
                Invalidate()
            End Set
        End Property

        Public Property TileForeColor As Color
            Get
                Return _tileForeColor
            End Get
            Set(value As Color)
                _tileForeColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Colour of the line around each tile (Color.Empty = none).</summary>
        Public Property TileBorderColor As Color
            Get
                Return _tileBorderColor
            End Get
            Set(value As Color)
                _tileBorderColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Fill of the tile under the mouse (Color.Empty = its normal fill).</summary>
        Public Property HotBackColor As Color
            Get
                Return _hotBackColor
            End Get
            Set(value As Color)
                _hotBackColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Text colour of the tile under the mouse (Color.Empty = its normal colour).</summary>
        Public Property HotForeColor As Color
            Get
                Return _hotForeColor
            End Get
            Set(value As Color)
                _hotForeColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Fill of a checked tile.</summary>
        Public Property CheckBackColor As Color
            Get
                Return _checkBackColor
            End Get
            Set(value As Color)
                _checkBackColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Fill of a checked tile under the mouse.</summary>
        Public Property HotCheckBackColor As Color
            Get
                Return _hotCheckBackColor
            End Get
            Set(value As Color)
                _hotCheckBackColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>True: a right click checks or unchecks a tile.</summary>
        Public Property AllowChecking As Boolean
            Get
                Return _allowChecking
            End Get
            Set(value As Boolean)
                _allowChecking = value
            End Set
        End Property

        ''' <summary>Distance the mouse must move to start a swipe (kept; swiping is not done by the stand-in).</summary>
        Public Property SwipeDistance As Integer = 10

        ''' <summary>Distance the mouse must move to start rearranging (kept; rearranging is not done by the stand-in).</summary>
        Public Property SwipeRearrangeDistance As Integer = 100

#End Region

#Region "Model changes and layout"

        Friend Sub ModelChanged()
            _layoutValid = False
            If _hotTile IsNot Nothing AndAlso _hotTile.TileControl IsNot Me Then _hotTile = Nothing
            Invalidate()
        End Sub

        Private Sub NotifyChanged() Implements ITileNode.NotifyChanged
            ModelChanged()
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            _layoutValid = False
            MyBase.OnResize(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            _layoutValid = False
            MyBase.OnFontChanged(e)
            Invalidate()
        End Sub

        Private Sub EnsureLayout()
            If _layoutValid Then Return
            _layoutValid = True
            _tileRects.Clear()
            _groupRects.Clear()
            Dim cs As Size = ClientSize
            Dim pad As Padding = Padding
            Dim gp As Padding = _groupPadding
            Dim horizontal As Boolean = (_orientation = LayoutOrientation.Horizontal)
            ' Extent across the flow: how many cells fit in the fixed direction of a group.
            Dim crossAvail As Integer = If(horizontal, cs.Height - pad.Vertical - gp.Vertical, cs.Width - pad.Horizontal - gp.Horizontal)
            Dim cellCross As Integer = If(horizontal, _cellHeight, _cellWidth)
            Dim lanes As Integer = Math.Max(1, (crossAvail + _cellSpacing) \ (cellCross + _cellSpacing))

            Dim pos As Integer = If(horizontal, pad.Left, pad.Top)
            Dim maxRight As Integer = 0
            Dim maxBottom As Integer = 0
            Dim headerWidthFont As Font = If(_groupFont, Font)
            For Each grp As Group In _groups
                Dim visibleTiles As New List(Of Tile)
                For Each t As Tile In grp.Tiles
                    If t.Visible Then visibleTiles.Add(t)
                Next
                Dim groupLanes As Integer = lanes
                For Each t As Tile In visibleTiles
                    groupLanes = Math.Max(groupLanes, If(horizontal, t.VerticalSize, t.HorizontalSize))
                Next
                ' Pack the tiles: cell (lane, index along the flow); first free spot in flow order.
                Dim occupied As New HashSet(Of Long)
                Dim placed As New List(Of KeyValuePair(Of Tile, Rectangle))  ' in cell units
                Dim usedAlong As Integer = 0
                For Each t As Tile In visibleTiles
                    Dim along As Integer = If(horizontal, t.HorizontalSize, t.VerticalSize)
                    Dim across As Integer = If(horizontal, t.VerticalSize, t.HorizontalSize)
                    Dim found As Boolean = False
                    Dim a As Integer = 0
                    Do While Not found
                        For lane As Integer = 0 To groupLanes - across
                            If IsFree(occupied, a, lane, along, across) Then
                                For i As Integer = 0 To along - 1
                                    For j As Integer = 0 To across - 1
                                        occupied.Add(CellKey(a + i, lane + j))
                                    Next
                                Next
                                placed.Add(New KeyValuePair(Of Tile, Rectangle)(t, New Rectangle(a, lane, along, across)))
                                usedAlong = Math.Max(usedAlong, a + along)
                                found = True
                                Exit For
                            End If
                        Next
                        a += 1
                    Loop
                Next
                Dim usedLanes As Integer = 0
                For Each kv As KeyValuePair(Of Tile, Rectangle) In placed
                    usedLanes = Math.Max(usedLanes, kv.Value.Y + kv.Value.Height)
                Next

                Dim cellAlong As Integer = If(horizontal, _cellWidth, _cellHeight)
                Dim alongPx As Integer = If(usedAlong = 0, 0, usedAlong * cellAlong + (usedAlong - 1) * _cellSpacing)
                Dim acrossPx As Integer = If(usedLanes = 0, 0, usedLanes * cellCross + (usedLanes - 1) * _cellSpacing)
                Dim headerWidth As Integer = 0
                If grp.Text.Length > 0 Then headerWidth = TextRenderer.MeasureText(grp.Text, headerWidthFont).Width + _groupTextX

                Dim groupRect As Rectangle
                If horizontal Then
                    groupRect = New Rectangle(pos, pad.Top, Math.Max(alongPx + gp.Horizontal, headerWidth), acrossPx + gp.Vertical)
                Else
                    groupRect = New Rectangle(pad.Left, pos, Math.Max(acrossPx + gp.Horizontal, headerWidth), alongPx + gp.Vertical)
                End If
                _groupRects.Add(New KeyValuePair(Of Group, Rectangle)(grp, groupRect))
                For Each kv As KeyValuePair(Of Tile, Rectangle) In placed
                    Dim c As Rectangle = kv.Value
                    Dim alongStart As Integer = c.X * (cellAlong + _cellSpacing)
                    Dim alongLen As Integer = c.Width * cellAlong + (c.Width - 1) * _cellSpacing
                    Dim crossStart As Integer = c.Y * (cellCross + _cellSpacing)
                    Dim crossLen As Integer = c.Height * cellCross + (c.Height - 1) * _cellSpacing
                    Dim r As Rectangle
                    If horizontal Then
                        r = New Rectangle(groupRect.X + gp.Left + alongStart, groupRect.Y + gp.Top + crossStart, alongLen, crossLen)
                    Else
                        r = New Rectangle(groupRect.X + gp.Left + crossStart, groupRect.Y + gp.Top + alongStart, crossLen, alongLen)
                    End If
                    _tileRects.Add(New KeyValuePair(Of Tile, Rectangle)(kv.Key, r))
                Next
                maxRight = Math.Max(maxRight, groupRect.Right)
                maxBottom = Math.Max(maxBottom, groupRect.Bottom)
                pos = If(horizontal, groupRect.Right, groupRect.Bottom) + _groupSpacing
            Next
            Dim minSize As New Size(If(maxRight > 0, maxRight + pad.Right, 0), If(maxBottom > 0, maxBottom + pad.Bottom, 0))
            If horizontal Then minSize.Height = 0 Else minSize.Width = 0
            If AutoScrollMinSize <> minSize Then AutoScrollMinSize = minSize
        End Sub

        Private Shared Function CellKey(along As Integer, lane As Integer) As Long
            Return (CLng(along) << 20) Or CLng(lane)
        End Function

        Private Shared Function IsFree(occupied As HashSet(Of Long), a As Integer, lane As Integer, along As Integer, across As Integer) As Boolean
            For i As Integer = 0 To along - 1
                For j As Integer = 0 To across - 1
                    If occupied.Contains(CellKey(a + i, lane + j)) Then Return False
                Next
            Next
            Return True
        End Function

        ''' <summary>The tile drawn at a point of the client area (Nothing if none).</summary>
        Public Function HitTest(x As Integer, y As Integer) As Tile
            EnsureLayout()
            Dim p As New Point(x - AutoScrollPosition.X, y - AutoScrollPosition.Y)
            For Each kv As KeyValuePair(Of Tile, Rectangle) In _tileRects
                If kv.Value.Contains(p) Then Return kv.Key
            Next
            Return Nothing
        End Function

        ''' <summary>The tile drawn at a point of the client area (Nothing if none).</summary>
        Public Function HitTest(p As Point) As Tile
            Return HitTest(p.X, p.Y)
        End Function

        ''' <summary>Where a tile is drawn, in client coordinates (Rectangle.Empty if it is not shown).</summary>
        Public Function GetTileBounds(tile As Tile) As Rectangle
            EnsureLayout()
            For Each kv As KeyValuePair(Of Tile, Rectangle) In _tileRects
                If kv.Key Is tile Then
                    Dim r As Rectangle = kv.Value
                    r.Offset(AutoScrollPosition)
                    Return r
                End If
            Next
            Return Rectangle.Empty
        End Function

        ''' <summary>Where a group (header and tiles) is drawn, in client coordinates.</summary>
        Public Function GetGroupBounds(group As Group) As Rectangle
            EnsureLayout()
            For Each kv As KeyValuePair(Of Group, Rectangle) In _groupRects
                If kv.Key Is group Then
                    Dim r As Rectangle = kv.Value
                    r.Offset(AutoScrollPosition)
                    Return r
                End If
            Next
            Return Rectangle.Empty
        End Function

#End Region

#Region "Painting"

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            EnsureLayout()
            Dim g As Graphics = e.Graphics
            g.TranslateTransform(AutoScrollPosition.X, AutoScrollPosition.Y)
            Dim ownHeaderFont As Font = Nothing
            Dim headerFont As Font = _groupFont
            If headerFont Is Nothing Then
                ownHeaderFont = New Font(Font.FontFamily, Font.SizeInPoints * 1.6F, FontStyle.Regular, GraphicsUnit.Point)
                headerFont = ownHeaderFont
            End If
            Try
                Dim headerColor As Color = If(_groupForeColor.IsEmpty, ForeColor, _groupForeColor)
                Using hb As New SolidBrush(headerColor), sf As New StringFormat(StringFormatFlags.NoWrap)
                    For Each kv As KeyValuePair(Of Group, Rectangle) In _groupRects
                        If kv.Key.Text.Length = 0 Then Continue For
                        Dim r As Rectangle = kv.Value
                        g.DrawString(kv.Key.Text, headerFont, hb, New PointF(r.X + _groupTextX, r.Y + _groupTextY), sf)
                    Next
                End Using
                For Each kv As KeyValuePair(Of Tile, Rectangle) In _tileRects
                    DrawTile(g, kv.Key, kv.Value)
                Next
            Finally
                If ownHeaderFont IsNot Nothing Then ownHeaderFont.Dispose()
                g.ResetTransform()
            End Try
            MyBase.OnPaint(e)
        End Sub

        Private Sub DrawTile(g As Graphics, tile As Tile, r As Rectangle)
            Dim hot As Boolean = tile Is _hotTile AndAlso tile.Enabled
            Dim back As Color = If(tile.BackColor.IsEmpty, _tileBackColor, tile.BackColor)
            If tile.Checked Then
                If hot AndAlso Not _hotCheckBackColor.IsEmpty Then
                    back = _hotCheckBackColor
                ElseIf Not _checkBackColor.IsEmpty Then
                    back = _checkBackColor
                End If
            ElseIf hot AndAlso Not _hotBackColor.IsEmpty Then
                back = _hotBackColor
            End If
            Dim fore As Color = If(tile.ForeColor.IsEmpty, _tileForeColor, tile.ForeColor)
            If hot AndAlso Not _hotForeColor.IsEmpty Then fore = _hotForeColor
            If Not tile.Enabled Then fore = ControlPaint.LightLight(fore)
            If back.IsEmpty Then back = Color.FromArgb(27, 161, 226)
            If fore.IsEmpty Then fore = Color.White

            Using b As New SolidBrush(back)
                g.FillRectangle(b, r)
            End Using
            If Not _tileBorderColor.IsEmpty Then
                Using p As New Pen(_tileBorderColor, 2.0F)
                    g.DrawRectangle(p, r.X + 1, r.Y + 1, r.Width - 2, r.Height - 2)
                End Using
            End If

            Dim content As Rectangle = Rectangle.Inflate(r, -6, -6)
            If content.Width <= 0 OrElse content.Height <= 0 Then Return
            Dim ctx As New RenderContext With {.Graphics = g, .Tile = tile, .Font = Font, .ForeColor = fore}
            Dim template As Template = If(tile.Template, _defaultTemplate)
            Dim clip As Region = g.Clip
            g.SetClip(r, Drawing2D.CombineMode.Intersect)
            Try
                If template.Elements.Count > 0 Then
                    For Each el As BaseElement In template.Elements
                        el.Render(ctx, content)
                    Next
                Else
                    DrawDefaultContent(g, tile, content, fore)
                End If
            Finally
                g.Clip = clip
            End Try
        End Sub

        ''' <summary>Content of a tile whose template has no elements: image, Text, Text1 below it.</summary>
        Private Sub DrawDefaultContent(g As Graphics, tile As Tile, content As Rectangle, fore As Color)
            Dim y As Integer = content.Y
            If tile.Image IsNot Nothing Then
                Dim maxH As Integer = content.Height \ 2
                Dim f As Double = Math.Min(1.0R, Math.Min(content.Width / CDbl(tile.Image.Width), maxH / CDbl(tile.Image.Height)))
                Dim w As Integer = CInt(tile.Image.Width * f)
                Dim h As Integer = CInt(tile.Image.Height * f)
                g.DrawImage(tile.Image, New Rectangle(content.X, y, w, h))
                y += h + 4
            End If
            Using b As New SolidBrush(fore), sf As New StringFormat()
                sf.Trimming = StringTrimming.EllipsisWord
                If tile.Text.Length > 0 Then
                    Dim area As New RectangleF(content.X, y, content.Width, Math.Max(0, content.Bottom - y))
                    Dim sz As SizeF = g.MeasureString(tile.Text, Font, content.Width, sf)
                    g.DrawString(tile.Text, Font, b, area, sf)
                    y += CInt(Math.Ceiling(Math.Min(sz.Height, area.Height))) + 2
                End If
                If tile.Text1.Length > 0 AndAlso y < content.Bottom Then
                    Using small As New Font(Font.FontFamily, Math.Max(6.0F, Font.SizeInPoints * 0.8F), FontStyle.Regular, GraphicsUnit.Point)
                        g.DrawString(tile.Text1, small, b, New RectangleF(content.X, y, content.Width, content.Bottom - y), sf)
                    End Using
                End If
            End Using
        End Sub

#End Region

#Region "Mouse"

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim t As Tile = HitTest(e.X, e.Y)
            If t IsNot _hotTile Then
                _hotTile = t
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            If _hotTile IsNot Nothing Then
                _hotTile = Nothing
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If CanFocus Then Focus()
            _pressedTile = HitTest(e.X, e.Y)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dim pressed As Tile = _pressedTile
            _pressedTile = Nothing
            Dim t As Tile = HitTest(e.X, e.Y)
            If t Is Nothing OrElse t IsNot pressed OrElse Not t.Enabled Then Return
            If e.Button = MouseButtons.Left Then
                t.PerformClick()
            ElseIf e.Button = MouseButtons.Right AndAlso _allowChecking Then
                t.Checked = Not t.Checked
                RaiseEvent TileChecked(Me, New TileEventArgs(t))
            End If
        End Sub

        Friend Sub RaiseTileClicked(tile As Tile)
            OnTileClicked(New TileEventArgs(tile))
        End Sub

        Protected Overridable Sub OnTileClicked(e As TileEventArgs)
            RaiseEvent TileClicked(Me, e)
        End Sub

#End Region

    End Class

End Namespace

Namespace Global.C1.Win.C1TileControl
    ' Ten files of the program import C1.Win.C1TileControl; nothing is used from it. This empty
    ' namespace only keeps those Imports from warning (BC40056).
    Friend Module C1TileControlNamespaceMarker
    End Module
End Namespace
