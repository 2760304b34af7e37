Imports System.Drawing

Namespace Global.C1.Win.C1FlexGrid

    ''' <summary>Border of a cell style: drawn at the right and bottom edge of the cell.</summary>
    Public Class CellBorder
        Private ReadOnly _owner As CellStyle
        Friend _style As BorderStyleEnum?
        Friend _color As Color?
        Friend _width As Integer?

        Friend Sub New(owner As CellStyle)
            _owner = owner
        End Sub

        Public Property Style As BorderStyleEnum
            Get
                If _style.HasValue Then Return _style.Value
                Dim b = _owner.Fallback()
                If b IsNot Nothing Then Return b.Border.Style
                Return BorderStyleEnum.Flat
            End Get
            Set(value As BorderStyleEnum)
                _style = value
                _owner.Changed()
            End Set
        End Property

        Public Property Color As Color
            Get
                If _color.HasValue Then Return _color.Value
                Dim b = _owner.Fallback()
                If b IsNot Nothing Then Return b.Border.Color
                Return SystemColors.ControlDark
            End Get
            Set(value As Color)
                _color = value
                _owner.Changed()
            End Set
        End Property

        Public Property Width As Integer
            Get
                If _width.HasValue Then Return _width.Value
                Dim b = _owner.Fallback()
                If b IsNot Nothing Then Return b.Border.Width
                Return 1
            End Get
            Set(value As Integer)
                _width = Math.Max(0, value)
                _owner.Changed()
            End Set
        End Property

        Friend Sub Reset()
            _style = Nothing : _color = Nothing : _width = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' A named set of cell attributes. Only the attributes that were set on a style override the
    ''' attributes of the cell's base style (Normal, Fixed, Alternate …) when the grid draws it.
    ''' </summary>
    Public Class CellStyle
        Friend _collection As CellStyleCollection
        Private _name As String
        Friend _basedOn As CellStyle
        Friend _backColor As Color?
        Friend _foreColor As Color?
        Friend _font As Font
        Friend _textAlign As TextAlignEnum?
        Friend _wordWrap As Boolean?
        Friend _format As String
        Friend _dataType As Type
        Private ReadOnly _border As CellBorder
        ''' <summary>Number of cells this style is assigned to (may overcount after rows/columns are removed).</summary>
        Friend _cellRefs As Integer

        Friend Sub New(collection As CellStyleCollection, name As String, basedOn As CellStyle)
            _collection = collection
            _name = name
            _basedOn = basedOn
            _border = New CellBorder(Me)
        End Sub

        ''' <summary>The style that supplies the attributes this style does not set.</summary>
        Friend Function Fallback() As CellStyle
            If _basedOn IsNot Nothing Then Return _basedOn
            If _collection IsNot Nothing AndAlso _collection.Normal IsNot Me Then Return _collection.Normal
            Return Nothing
        End Function

        Friend Sub Changed()
            If _collection IsNot Nothing Then _collection.OnChanged()
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        Public Property BackColor As Color
            Get
                If _backColor.HasValue Then Return _backColor.Value
                Dim b = Fallback()
                If b IsNot Nothing Then Return b.BackColor
                Return SystemColors.Window
            End Get
            Set(value As Color)
                _backColor = value
                Changed()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                If _foreColor.HasValue Then Return _foreColor.Value
                Dim b = Fallback()
                If b IsNot Nothing Then Return b.ForeColor
                Return SystemColors.WindowText
            End Get
            Set(value As Color)
                _foreColor = value
                Changed()
            End Set
        End Property

        ''' <summary>Font of the cells; Nothing in the whole chain means the grid's Font.</summary>
        Public Property Font As Font
            Get
                If _font IsNot Nothing Then Return _font
                Dim b = Fallback()
                If b IsNot Nothing Then Return b.Font
                If _collection IsNot Nothing AndAlso _collection._grid IsNot Nothing Then Return _collection._grid.Font
                Return Control.DefaultFont
            End Get
            Set(value As Font)
                _font = value
                Changed()
            End Set
        End Property

        Public Property TextAlign As TextAlignEnum
            Get
                If _textAlign.HasValue Then Return _textAlign.Value
                Dim b = Fallback()
                If b IsNot Nothing Then Return b.TextAlign
                Return TextAlignEnum.GeneralCenter
            End Get
            Set(value As TextAlignEnum)
                _textAlign = value
                Changed()
            End Set
        End Property

        Public Property WordWrap As Boolean
            Get
                If _wordWrap.HasValue Then Return _wordWrap.Value
                Dim b = Fallback()
                If b IsNot Nothing Then Return b.WordWrap
                Return False
            End Get
            Set(value As Boolean)
                _wordWrap = value
                Changed()
            End Set
        End Property

        ''' <summary>.NET format string applied to non-text values when they are displayed.</summary>
        Public Property Format As String
            Get
                If _format IsNot Nothing Then Return _format
                Dim b = Fallback()
                If b IsNot Nothing Then Return b.Format
                Return ""
            End Get
            Set(value As String)
                _format = value
                Changed()
            End Set
        End Property

        Public Property DataType As Type
            Get
                If _dataType IsNot Nothing Then Return _dataType
                Dim b = Fallback()
                If b IsNot Nothing Then Return b.DataType
                Return Nothing
            End Get
            Set(value As Type)
                _dataType = value
                Changed()
            End Set
        End Property

        Public ReadOnly Property Border As CellBorder
            Get
                Return _border
            End Get
        End Property

        ''' <summary>Removes every attribute set on this style, so it inherits all of them.</summary>
        Public Sub Clear()
            _backColor = Nothing : _foreColor = Nothing : _font = Nothing : _textAlign = Nothing
            _wordWrap = Nothing : _format = Nothing : _dataType = Nothing
            _border.Reset()
            Changed()
        End Sub

        Public Overrides Function ToString() As String
            Return _name
        End Function

        ''' <summary>Takes over the attributes set on another style.</summary>
        Friend Sub CopyFrom(other As CellStyle)
            _basedOn = other._basedOn
            _backColor = other._backColor : _foreColor = other._foreColor : _font = other._font
            _textAlign = other._textAlign : _wordWrap = other._wordWrap : _format = other._format
            _dataType = other._dataType
            _border._style = other.Border._style : _border._color = other.Border._color : _border._width = other.Border._width
        End Sub

        ' ---- helpers for drawing: attributes explicitly set along a custom style chain ----

        Private Function IsBuiltIn() As Boolean
            Return _collection IsNot Nothing AndAlso _collection.IsBuiltIn(Me)
        End Function

        ''' <summary>Walks this style and its custom bases (built-in styles excluded).</summary>
        Friend Iterator Function CustomChain() As IEnumerable(Of CellStyle)
            Dim s As CellStyle = Me
            Dim guard = 0
            While s IsNot Nothing AndAlso guard < 32
                If s.IsBuiltIn() AndAlso s IsNot Me Then Exit While
                Yield s
                s = s._basedOn
                guard += 1
            End While
        End Function

        ''' <summary>Reads "Name{Attr:Value;…}" attribute text (StyleInfo / Style of ColumnInfo).</summary>
        Friend Sub ParseAttributes(text As String)
            For Each part In text.Split(";"c)
                Dim p = part.IndexOf(":"c)
                If p <= 0 Then Continue For
                Dim key = part.Substring(0, p).Trim()
                Dim value = part.Substring(p + 1).Trim().Trim(""""c)
                Try
                    Select Case key.ToLowerInvariant()
                        Case "backcolor" : _backColor = ParseColor(value)
                        Case "forecolor" : _foreColor = ParseColor(value)
                        Case "textalign" : _textAlign = CType([Enum].Parse(GetType(TextAlignEnum), value, True), TextAlignEnum)
                        Case "wordwrap" : _wordWrap = Boolean.Parse(value)
                        Case "format" : _format = value
                        Case "font"
                            Dim conv = New FontConverter()
                            _font = CType(conv.ConvertFromInvariantString(value), Font)
                        Case "border"
                            Dim bits = value.Split(","c)
                            If bits.Length > 0 Then _border._style = CType([Enum].Parse(GetType(BorderStyleEnum), bits(0).Trim(), True), BorderStyleEnum)
                            If bits.Length > 1 Then _border._width = Integer.Parse(bits(1).Trim())
                            If bits.Length > 2 Then _border._color = ParseColor(bits(2).Trim())
                    End Select
                Catch
                    ' Attributes that cannot be read are left unset.
                End Try
            Next
            Changed()
        End Sub

        Friend Shared Function ParseColor(value As String) As Color
            Dim c = Color.FromName(value)
            If c.IsKnownColor Then Return c
            Dim parts = value.Split(","c)
            If parts.Length = 3 Then Return Color.FromArgb(CInt(parts(0)), CInt(parts(1)), CInt(parts(2)))
            If parts.Length = 4 Then Return Color.FromArgb(CInt(parts(0)), CInt(parts(1)), CInt(parts(2)), CInt(parts(3)))
            Return ColorTranslator.FromHtml(value)
        End Function
    End Class

    ''' <summary>The grid's named styles (Styles.Normal, Styles.Fixed, Styles("name") …).</summary>
    Public Class CellStyleCollection
        Implements IEnumerable

        Friend _grid As C1FlexGridBase
        Private ReadOnly _list As New List(Of CellStyle)
        Private ReadOnly _builtIn As New HashSet(Of CellStyle)
        Private ReadOnly _normal, _alternate, _fixed, _highlight, _focus, _editor, _emptyArea, _frozen, _search, _newRow As CellStyle
        Private _custom As Integer

        Friend Sub New(grid As C1FlexGridBase)
            _grid = grid
            _normal = AddBuiltIn("Normal", Nothing)
            _normal._backColor = SystemColors.Window
            _normal._foreColor = SystemColors.WindowText
            _normal._textAlign = TextAlignEnum.GeneralCenter
            _normal._wordWrap = False
            _normal.Border._style = BorderStyleEnum.Flat
            _normal.Border._color = Color.FromArgb(212, 208, 200)
            _normal.Border._width = 1
            _alternate = AddBuiltIn("Alternate", _normal)
            _fixed = AddBuiltIn("Fixed", _normal)
            _fixed._backColor = SystemColors.Control
            _fixed._foreColor = SystemColors.ControlText
            _fixed._textAlign = TextAlignEnum.LeftCenter
            _fixed.Border._color = SystemColors.ControlDark
            _highlight = AddBuiltIn("Highlight", _normal)
            _highlight._backColor = SystemColors.Highlight
            _highlight._foreColor = SystemColors.HighlightText
            _focus = AddBuiltIn("Focus", _normal)
            _editor = AddBuiltIn("Editor", _normal)
            _emptyArea = AddBuiltIn("EmptyArea", _normal)
            _emptyArea._backColor = SystemColors.AppWorkspace
            _emptyArea.Border._style = BorderStyleEnum.Flat
            _emptyArea.Border._color = SystemColors.ControlDarkDark
            _frozen = AddBuiltIn("Frozen", _normal)
            _search = AddBuiltIn("Search", _highlight)
            _newRow = AddBuiltIn("NewRow", _normal)
        End Sub

        Private Function AddBuiltIn(name As String, basedOn As CellStyle) As CellStyle
            Dim s = New CellStyle(Me, name, basedOn)
            _list.Add(s)
            _builtIn.Add(s)
            Return s
        End Function

        Friend Function IsBuiltIn(s As CellStyle) As Boolean
            Return _builtIn.Contains(s)
        End Function

        Friend Sub OnChanged()
            If _grid IsNot Nothing Then _grid.InvalidateGrid()
        End Sub

        Public ReadOnly Property Normal As CellStyle
            Get
                Return _normal
            End Get
        End Property
        Public ReadOnly Property Alternate As CellStyle
            Get
                Return _alternate
            End Get
        End Property
        Public ReadOnly Property Fixed As CellStyle
            Get
                Return _fixed
            End Get
        End Property
        Public ReadOnly Property Highlight As CellStyle
            Get
                Return _highlight
            End Get
        End Property
        Public ReadOnly Property Focus As CellStyle
            Get
                Return _focus
            End Get
        End Property
        Public ReadOnly Property Editor As CellStyle
            Get
                Return _editor
            End Get
        End Property
        Public ReadOnly Property EmptyArea As CellStyle
            Get
                Return _emptyArea
            End Get
        End Property
        Public ReadOnly Property Frozen As CellStyle
            Get
                Return _frozen
            End Get
        End Property
        Public ReadOnly Property Search As CellStyle
            Get
                Return _search
            End Get
        End Property
        Public ReadOnly Property NewRow As CellStyle
            Get
                Return _newRow
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        ''' <summary>Style by name (case-insensitive); Nothing when there is none.</summary>
        Default Public ReadOnly Property Item(name As String) As CellStyle
            Get
                For Each s In _list
                    If String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase) Then Return s
                Next
                Return Nothing
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As CellStyle
            Get
                Return _list(index)
            End Get
        End Property

        ''' <summary>Adds a custom style (or returns the one of that name that exists).</summary>
        Public Function Add(name As String) As CellStyle
            Return Add(name, Nothing)
        End Function

        Public Function Add(name As String, basedOn As CellStyle) As CellStyle
            If String.IsNullOrEmpty(name) Then
                _custom += 1
                name = "Custom" & _custom.ToString()
            End If
            Dim existing = Item(name)
            If existing IsNot Nothing Then Return existing
            Dim s = New CellStyle(Me, name, basedOn)
            _list.Add(s)
            Return s
        End Function

        ''' <summary>A new unnamed custom style (used by CellRange.StyleNew).</summary>
        Friend Function AddUnique() As CellStyle
            Do
                _custom += 1
                Dim name = "Custom" & _custom.ToString()
                If Item(name) Is Nothing Then
                    Dim s = New CellStyle(Me, name, Nothing)
                    _list.Add(s)
                    Return s
                End If
            Loop
        End Function

        Public Function Contains(name As String) As Boolean
            Return Item(name) IsNot Nothing
        End Function

        Public Sub Remove(name As String)
            Dim s = Item(name)
            If s IsNot Nothing AndAlso Not _builtIn.Contains(s) Then _list.Remove(s)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function

        ''' <summary>StyleInfo text: "Name{Attr:Value;…}" entries separated by tabs or new lines.</summary>
        Friend Function ToInfo() As String
            Dim sb As New System.Text.StringBuilder()
            For Each s In _list
                Dim attrs As New List(Of String)
                If s._backColor.HasValue Then attrs.Add("BackColor:" & ColorText(s._backColor.Value))
                If s._foreColor.HasValue Then attrs.Add("ForeColor:" & ColorText(s._foreColor.Value))
                If s._textAlign.HasValue Then attrs.Add("TextAlign:" & s._textAlign.Value.ToString())
                If s._wordWrap.HasValue Then attrs.Add("WordWrap:" & s._wordWrap.Value.ToString())
                If s._format IsNot Nothing Then attrs.Add("Format:" & s._format)
                If s._font IsNot Nothing Then attrs.Add("Font:" & New FontConverter().ConvertToInvariantString(s._font))
                If s.Border._style.HasValue Then attrs.Add("Border:" & s.Border._style.Value.ToString() & "," & s.Border.Width & "," & ColorText(s.Border.Color))
                sb.Append(s.Name).Append("{").Append(String.Join(";", attrs)).Append(";}").Append(vbTab)
            Next
            Return sb.ToString()
        End Function

        Private Shared Function ColorText(c As Color) As String
            If c.IsNamedColor Then Return c.Name
            Return c.R & "," & c.G & "," & c.B
        End Function

        Friend Sub FromInfo(info As String)
            If String.IsNullOrEmpty(info) Then Return
            Dim pos = 0
            While pos < info.Length
                Dim open = info.IndexOf("{"c, pos)
                If open < 0 Then Exit While
                Dim close = info.IndexOf("}"c, open)
                If close < 0 Then Exit While
                Dim name = info.Substring(pos, open - pos).Trim(ControlChars.Tab, ControlChars.Cr, ControlChars.Lf, " "c)
                Dim body = info.Substring(open + 1, close - open - 1)
                If name.Length > 0 Then
                    Dim s = Item(name)
                    If s Is Nothing Then s = Add(name)
                    s.ParseAttributes(body)
                End If
                pos = close + 1
            End While
        End Sub
    End Class

End Namespace
