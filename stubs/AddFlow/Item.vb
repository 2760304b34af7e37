Imports System.Drawing.Drawing2D

Namespace Global.Lassalle.Flow

    ''' <summary>
    ''' Base of everything in a diagram: nodes, captions and links. Holds what all three share:
    ''' text, tag, user properties, colours, font, pen and the selection state.
    ''' </summary>
    Public MustInherit Class Item
        Friend _flow As AddFlow
        Friend _selected As Boolean
        Private _text As String = ""
        Private _tag As Object
        Private _font As Font
        Private _fillColor As Color = Color.White
        Private _drawColor As Color = Color.Black
        Private _textColor As Color = Color.Black
        Private _drawWidth As Single = 1.0F
        Private _dashStyle As DashStyle = DashStyle.Solid
        Private _zOrder As Integer
        Private _shadowSize As Size
        Private _selectable As Boolean = True
        Private _locked As Boolean
        Private _showHeader As Boolean
        Private _showFooter As Boolean
        Private _properties As PropertyCollection

        ''' <summary>The AddFlow the item belongs to, or Nothing while it is not in one.</summary>
        Friend ReadOnly Property Flow As AddFlow
            Get
                Return _flow
            End Get
        End Property

        Friend Sub Changed()
            If _flow IsNot Nothing Then _flow.OnItemChanged(Me)
        End Sub

        ''' <summary>Copies the look shared by all items from a model item (NodeModel, LinkModel…).</summary>
        Friend Overridable Sub CopyLookFrom(model As Item)
            If model Is Nothing Then Return
            _font = model._font
            _fillColor = model._fillColor
            _drawColor = model._drawColor
            _textColor = model._textColor
            _drawWidth = model._drawWidth
            _dashStyle = model._dashStyle
            _zOrder = model._zOrder
            _shadowSize = model._shadowSize
            _selectable = model._selectable
        End Sub

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                Changed()
            End Set
        End Property

        Public Property Tag As Object
            Get
                Return _tag
            End Get
            Set(value As Object)
                _tag = value
            End Set
        End Property

        ''' <summary>User properties by name: item.Properties("Nr").Value.</summary>
        Public ReadOnly Property Properties As PropertyCollection
            Get
                If _properties Is Nothing Then _properties = New PropertyCollection()
                Return _properties
            End Get
        End Property

        Public Property Font As Font
            Get
                If _font Is Nothing Then Return Control.DefaultFont
                Return _font
            End Get
            Set(value As Font)
                _font = value
                Changed()
            End Set
        End Property

        Public Property FillColor As Color
            Get
                Return _fillColor
            End Get
            Set(value As Color)
                _fillColor = value
                Changed()
            End Set
        End Property

        ''' <summary>Colour of the outline (nodes, captions) or of the line and arrows (links).</summary>
        Public Property DrawColor As Color
            Get
                Return _drawColor
            End Get
            Set(value As Color)
                _drawColor = value
                Changed()
            End Set
        End Property

        Public Property TextColor As Color
            Get
                Return _textColor
            End Get
            Set(value As Color)
                _textColor = value
                Changed()
            End Set
        End Property

        ''' <summary>Pen width of the outline or line (old API name; the same value as Thickness).</summary>
        Public Property DrawWidth As Single
            Get
                Return _drawWidth
            End Get
            Set(value As Single)
                _drawWidth = Math.Max(0.0F, value)
                Changed()
            End Set
        End Property

        ''' <summary>Pen width of the outline or line (the same value as DrawWidth).</summary>
        Public Property Thickness As Single
            Get
                Return DrawWidth
            End Get
            Set(value As Single)
                DrawWidth = value
            End Set
        End Property

        Public Property DashStyle As DashStyle
            Get
                Return _dashStyle
            End Get
            Set(value As DashStyle)
                If value = DashStyle.Custom Then value = DashStyle.Solid
                _dashStyle = value
                Changed()
            End Set
        End Property

        ''' <summary>Kept, not used for the drawing order (items are drawn in Items order, links first).</summary>
        Public Property ZOrder As Integer
            Get
                Return _zOrder
            End Get
            Set(value As Integer)
                _zOrder = value
            End Set
        End Property

        ''' <summary>Kept, not drawn: the stand-in draws no shadows.</summary>
        Public Property ShadowSize As Size
            Get
                Return _shadowSize
            End Get
            Set(value As Size)
                _shadowSize = value
            End Set
        End Property

        ''' <summary>Shadow settings (designer code: NodeModel.Shadow.Size); the same value as ShadowSize.</summary>
        Public ReadOnly Property Shadow As ShadowInfo
            Get
                Return New ShadowInfo(Me)
            End Get
        End Property

        ''' <summary>Whether the user can select the item with the mouse (the same value as IsSelectable).</summary>
        Public Property Selectable As Boolean
            Get
                Return _selectable
            End Get
            Set(value As Boolean)
                _selectable = value
            End Set
        End Property

        Public Property IsSelectable As Boolean
            Get
                Return Selectable
            End Get
            Set(value As Boolean)
                Selectable = value
            End Set
        End Property

        ''' <summary>Selection state; an item in an AddFlow is selected exactly when it is in SelectedItems.</summary>
        Public Property Selected As Boolean
            Get
                Return _selected
            End Get
            Set(value As Boolean)
                If value = _selected Then Return
                If _flow IsNot Nothing Then
                    If value Then
                        _flow.SelectedItems.Add(Me)
                    Else
                        _flow.SelectedItems.Remove(Me)
                    End If
                Else
                    _selected = value
                End If
            End Set
        End Property

        Public Property IsSelected As Boolean
            Get
                Return Selected
            End Get
            Set(value As Boolean)
                Selected = value
            End Set
        End Property

        ''' <summary>A locked item cannot be moved, resized, stretched or deleted by the user.</summary>
        Public Property Locked As Boolean
            Get
                Return _locked
            End Get
            Set(value As Boolean)
                _locked = value
            End Set
        End Property

        ''' <summary>Kept for export code (header/footer of printed pages); not drawn.</summary>
        Public Property ShowHeader As Boolean
            Get
                Return _showHeader
            End Get
            Set(value As Boolean)
                _showHeader = value
            End Set
        End Property

        Public Property ShowFooter As Boolean
            Get
                Return _showFooter
            End Get
            Set(value As Boolean)
                _showFooter = value
            End Set
        End Property

        ''' <summary>Rectangle the item covers, in diagram units.</summary>
        Public MustOverride ReadOnly Property Bounds As RectangleF

        ''' <summary>Shadow settings of an item (Item.Shadow).</summary>
        Public Class ShadowInfo
            Private ReadOnly _item As Item

            Friend Sub New(item As Item)
                _item = item
            End Sub

            Public Property Size As Size
                Get
                    Return _item.ShadowSize
                End Get
                Set(value As Size)
                    _item.ShadowSize = value
                End Set
            End Property
        End Class
    End Class

    ''' <summary>
    ''' An item with a rectangle, an outline and text: the base of Node and Caption.
    ''' </summary>
    Public MustInherit Class ContentItem
        Inherits Item

        Friend _rect As RectangleF
        Private ReadOnly _shape As Global.Lassalle.Flow.Shape
        Private _gradientColor As Color = Color.Transparent
        Private _textPosition As TextPosition = TextPosition.CenterCenter
        Private _isEditable As Boolean = True
        Private _xSizeable As Boolean = True
        Private _ySizeable As Boolean = True
        Private _hidden As Boolean
        Private _transparent As Boolean

        Protected Sub New()
            _shape = New Global.Lassalle.Flow.Shape()
            _shape._owner = Me
        End Sub

        Friend Overrides Sub CopyLookFrom(model As Item)
            MyBase.CopyLookFrom(model)
            Dim m As ContentItem = TryCast(model, ContentItem)
            If m Is Nothing Then Return
            _shape._family = m._shape._family
            _shape._style = m._shape._style
            _gradientColor = m._gradientColor
            _textPosition = m._textPosition
            _isEditable = m._isEditable
            _xSizeable = m._xSizeable
            _ySizeable = m._ySizeable
            _transparent = m._transparent
        End Sub

        Public Property Location As PointF
            Get
                Return _rect.Location
            End Get
            Set(value As PointF)
                SetRect(New RectangleF(value, _rect.Size))
            End Set
        End Property

        Public Property Size As SizeF
            Get
                Return _rect.Size
            End Get
            Set(value As SizeF)
                SetRect(New RectangleF(_rect.Location, value))
            End Set
        End Property

        Public Overrides ReadOnly Property Bounds As RectangleF
            Get
                Return _rect
            End Get
        End Property

        ''' <summary>Moves/resizes the item; a node takes its captions and child nodes along.</summary>
        Friend Overridable Sub SetRect(r As RectangleF)
            _rect = r
            Changed()
        End Sub

        Public Property ShapeFamily As ShapeFamily
            Get
                Return _shape._family
            End Get
            Set(value As ShapeFamily)
                _shape._family = value
                Changed()
            End Set
        End Property

        ''' <summary>Outline; accepts a ShapeFamily (node.Shape = ShapeFamily.Ellipse) or a Shape.</summary>
        Public Property Shape As Global.Lassalle.Flow.Shape
            Get
                Return _shape
            End Get
            Set(value As Global.Lassalle.Flow.Shape)
                If value Is Nothing Then Return
                _shape._family = value._family
                _shape._style = value._style
                Changed()
            End Set
        End Property

        ''' <summary>Kept, not drawn: the stand-in fills with FillColor only.</summary>
        Public Property GradientColor As Color
            Get
                Return _gradientColor
            End Get
            Set(value As Color)
                _gradientColor = value
            End Set
        End Property

        Public Property TextPosition As TextPosition
            Get
                Return _textPosition
            End Get
            Set(value As TextPosition)
                _textPosition = value
                Changed()
            End Set
        End Property

        ''' <summary>Whether a double click edits the text in place (also needs AddFlow.CanEditContentItem).</summary>
        Public Property IsEditable As Boolean
            Get
                Return _isEditable
            End Get
            Set(value As Boolean)
                _isEditable = value
            End Set
        End Property

        Public Property XSizeable As Boolean
            Get
                Return _xSizeable
            End Get
            Set(value As Boolean)
                _xSizeable = value
            End Set
        End Property

        Public Property YSizeable As Boolean
            Get
                Return _ySizeable
            End Get
            Set(value As Boolean)
                _ySizeable = value
            End Set
        End Property

        ''' <summary>A hidden item is neither drawn nor hit by the mouse; links to a hidden node are not drawn.</summary>
        Public Property Hidden As Boolean
            Get
                Return _hidden
            End Get
            Set(value As Boolean)
                _hidden = value
                Changed()
            End Set
        End Property

        ''' <summary>A transparent item is not filled.</summary>
        Public Property Transparent As Boolean
            Get
                Return _transparent
            End Get
            Set(value As Boolean)
                _transparent = value
                Changed()
            End Set
        End Property
    End Class

End Namespace
