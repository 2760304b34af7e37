Namespace SystemInventory
Partial Friend NotInheritable Class BigNumberMath

    ''' <summary>What the last entry CsvReader read was: a [section] header, a name=value entry, or
    ''' anything else (a comment, a blank line).</summary>
    Friend Enum LinkKind
        Other
        Section
        KeyValue
    End Enum

    ''' <summary>CsvReader's reading state.</summary>
    Friend Enum FieldState
        Initial
        Reading
        EndOfData
        Closed
    End Enum

    ''' <summary>Logger's writing state.</summary>
    Friend Enum WriterState
        Initial
        Document
        Element
        Closed
    End Enum

    ''' <summary>CsvReader's error for a line that is neither a section, a comment nor a name=value
    ''' entry.</summary>
    Friend Class CsvFormatException
        Inherits FormatException

        Private ReadOnly _reader As CsvReader

        Public Sub New(ByVal reader As CsvReader, ByVal message As String)
            MyBase.New(message)
            _reader = reader
        End Sub

        Public ReadOnly Property Reader As CsvReader
            Get
                Return _reader
            End Get
        End Property
    End Class

    Partial Friend Class CsvReader
        ' Character codes as ParseField names them: -1 end of input, 9 tab, 10 LF, 13 CR, 32 space,
        ' 91 "[", 93 "]".

        Public ReadOnly Property Name As String
            Get
                Return _name.ToString()
            End Get
        End Property

        Public ReadOnly Property Section As String
            Get
                Return _key.ToString()
            End Get
        End Property

        Public ReadOnly Property Value As String
            Get
                Return _label.ToString()
            End Get
        End Property

        Private Function PeekChar() As Integer
            Return _buffer.Peek()
        End Function

        Private Function ReadChar() As Integer
            Return _buffer.Read()
        End Function

        ''' <summary>A comment starts with one of the separator characters (";").</summary>
        Private Function IsCommentChar(ByVal ch As Integer) As Boolean
            Return ch >= 0 AndAlso Array.IndexOf(_separators, ChrW(ch)) >= 0
        End Function

        ''' <summary>The name ends at one of the delimiters ("=" unless SetDelimiters changed them).</summary>
        Private Function IsKeySeparator(ByVal ch As Integer) As Boolean
            Return ch >= 0 AndAlso Array.IndexOf(_cache, ChrW(ch)) >= 0
        End Function

        ''' <summary>A line ends at LF or at the end of the input.</summary>
        Private Function IsLineEnd(ByVal ch As Integer) As Boolean
            Return ch = -1 OrElse ch = 10
        End Function

        ''' <summary>Skips tabs, CRs and spaces.</summary>
        Private Sub SkipSpaces()
            Dim ch As Integer = PeekChar()
            Do While ch = 9 OrElse ch = 13 OrElse ch = 32
                ReadChar()
                ch = PeekChar()
            Loop
        End Sub

        ''' <summary>"[name]": the section's name, trimmed; the rest of the line is dropped.</summary>
        Private Sub ReadSection()
            Dim ch As Integer
            _link = LinkKind.Section
            ReadChar()
            ch = ReadChar()
            Do While ch <> 93 AndAlso Not IsLineEnd(ch)
                _key.Append(ChrW(ch))
                ch = ReadChar()
            Loop
            Do While Not IsLineEnd(ch)
                ch = ReadChar()
            Loop
            EmitBuffer(_key)
        End Sub

        ''' <summary>The value starts after the white space that follows the delimiter.</summary>
        Private Sub BeginValue()
            SkipSpaces()
        End Sub

        ''' <summary>The value runs to the end of the line, trimmed.</summary>
        Private Sub ReadValue()
            Dim ch As Integer = ReadChar()
            Do While Not IsLineEnd(ch)
                _label.Append(ChrW(ch))
                ch = ReadChar()
            Loop
            EmitBuffer(_label)
        End Sub
    End Class

    Partial Friend NotInheritable Class ListBackedDictionary
        Public Sub New()
            _table = New Hashtable()
            _entries = New ArrayList()
        End Sub

        ''' <summary>The position of key in insertion order, -1 when it is not there.</summary>
        Public Function IndexOfKey(ByVal key As Object) As Integer
            For i As Integer = 0 To _entries.Count - 1
                If Object.Equals(DirectCast(_entries(i), DictionaryEntry).Key, key) Then
                    Return i
                End If
            Next
            Return -1
        End Function
    End Class

    ''' <summary>Walks ListBackedDictionary's entries in insertion order.</summary>
    Friend NotInheritable Class DictionaryCursor
        Implements IDictionaryEnumerator

        Private ReadOnly _entries As ArrayList
        Private _index As Integer = -1

        Public Sub New(ByVal entries As ArrayList)
            _entries = entries
        End Sub

        Public ReadOnly Property Entry As DictionaryEntry Implements IDictionaryEnumerator.Entry
            Get
                Return DirectCast(_entries(_index), DictionaryEntry)
            End Get
        End Property

        Public ReadOnly Property Key As Object Implements IDictionaryEnumerator.Key
            Get
                Return Entry.Key
            End Get
        End Property

        Public ReadOnly Property Value As Object Implements IDictionaryEnumerator.Value
            Get
                Return Entry.Value
            End Get
        End Property

        Public ReadOnly Property Current As Object Implements IEnumerator.Current
            Get
                Return Entry
            End Get
        End Property

        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            _index += 1
            Return _index < _entries.Count
        End Function

        Public Sub Reset() Implements IEnumerator.Reset
            _index = -1
        End Sub
    End Class

End Class
End Namespace
