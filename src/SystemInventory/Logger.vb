' Holds two helpers nested in BigNumberMath: Logger, which writes indented, line-based element and
' attribute records to a TextWriter, and ListBackedDictionary, which keeps key/value pairs both in
' a Hashtable for lookup and in an ArrayList that preserves order. Logger moves through
' WriterState values: a start call lifts Initial to Document, a named start element moves to
' Element, and attributes are accepted only after that. All output goes through WriteLine, which
' adds the stored newline and the current indent. The dictionary's mutators change both stores
' together so counts and positions agree.
Imports System.IO
Imports System.Text

Namespace SystemInventory
Partial Friend NotInheritable Class BigNumberMath
    Inherits Object
    Partial Friend Class Logger
        Implements IDisposable

#Region "Private Fields"

        ''' <summary>
        ''' When set, attribute values are wrapped in double quotes before stripping.
        ''' </summary>
        Private _quoteValues As Boolean
        ''' <summary>
        ''' Progress of the writer; Closed makes each public write method throw
        ''' InvalidOperationException.
        ''' </summary>
        Private _state As WriterState
        ''' <summary>
        ''' Leads each element line and also introduces the optional tag after an attribute value.
        ''' </summary>
        Private _prefixChar As Char
        ''' <summary>
        ''' Sits between an attribute's name and its value.
        ''' </summary>
        Private _separatorChar As Char
        Private _writer As TextWriter
        ''' <summary>
        ''' Appended by WriteLine in place of the writer's own line ending.
        ''' </summary>
        Private _newLine As String
        ''' <summary>
        ''' Its current text is prepended to every line written.
        ''' </summary>
        Private _indent As StringBuilder
        ''' <summary>
        ''' Closed after _writer in Dispose.
        ''' </summary>
        Private _stream As Stream
        ''' <summary>
        ''' Guards Dispose so a second call does not close anything again.
        ''' </summary>
        Private _disposed As Boolean

#End Region

#Region "Public Methods"

        ''' <summary>
        ''' Writes one line: name, a looked-up string, the separator, the same string, the formatted
        ''' value, then the optional tag suffix. It needs Element state; from Initial, Document or
        ''' Closed it throws before writing anything.
        ''' </summary>
        Public Sub WriteAttribute(ByVal name As String, ByVal value As String, ByVal tag As String)
            Me.EnsureInElement()

            Me.WriteLine(name & CStr(Resources2.ResourceLookup.LBWVlwKjXnk(2248)) & Me._separatorChar & CStr(Resources2.ResourceLookup.LBWVlwKjXnk(2248)) & Me.FormatAttributeValue(value) & Me.FormatTagName(tag))
        End Sub

        ''' <summary>
        ''' Only advances from Initial; in any later open state it leaves the state alone and just
        ''' writes an indented empty line.
        ''' </summary>
        Public Sub WriteStartDocument()
            Me.EnsureNotClosed()

            If Me._state = WriterState.Initial Then
                Me._state = WriterState.Document
            End If

            Me.WriteLine("")
        End Sub

        Public Sub WriteStartElement(ByVal name As String)
            Me.EnsureNotClosed()

            ' Runs before the Nothing check, so even a Nothing name marks the document as started.
            If Me._state = WriterState.Initial Then
                Me._state = WriterState.Document
            End If

            ' A Nothing name writes a blank line and keeps the current state, so it does not
            ' enable WriteAttribute.
            If name Is Nothing Then
                Me.WriteLine("")
                Return
            End If

            ' Entering Element is what lets WriteAttribute pass EnsureInElement.
            Me._state = WriterState.Element
            Me.WriteLine(Me._prefixChar & CStr(Resources2.ResourceLookup.LBWVlwKjXnk(2248)) & name)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Me.Dispose(True)
        End Sub

        ''' <summary>
        ''' The writer is closed before its stream so text it still buffers can reach the stream
        ''' first; SuppressFinalize is called only on the explicit path.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me._disposed Then
                Me._writer.Close()
                Me._stream.Close()
                Me._disposed = True
                If disposing Then
                    GC.SuppressFinalize(Me)
                End If
            End If
        End Sub

#End Region

#Region "Private Methods"

        ''' <summary>
        ''' Stripping runs over the quoted string, not only the raw value.
        ''' </summary>
        Private Function FormatAttributeValue(ByVal value As String) As String
            If Me._quoteValues Then
                Return Me.StripInvalidChars(""""c & value & """"c)
            End If
            Return Me.StripInvalidChars(value)
        End Function

        ''' <summary>
        ''' Passes only in Element state; Initial or Document means no element has been started yet.
        ''' </summary>
        Private Sub EnsureInElement()
            Me.EnsureNotClosed()

            Select Case Me._state
                Case WriterState.Initial, WriterState.Document
                    Throw New InvalidOperationException(CStr(Resources2.ResourceLookup.LBWVlwKjXnk(313300)))
                Case WriterState.Closed
                    Throw New InvalidOperationException(CStr(Resources2.ResourceLookup.LBWVlwKjXnk(313362)))
            End Select
        End Sub

        Private Sub EnsureNotClosed()
            If Me._state = WriterState.Closed Then
                Throw New InvalidOperationException(CStr(Resources2.ResourceLookup.LBWVlwKjXnk(313362)))
            End If
        End Sub

        ''' <summary>
        ''' Returns an empty string for Nothing so WriteAttribute can concatenate the result without
        ''' a check.
        ''' </summary>
        Private Function FormatTagName(ByVal tag As String) As String
            If tag IsNot Nothing Then
                Return CStr(Resources2.ResourceLookup.LBWVlwKjXnk(2248)) & Me._prefixChar & CStr(Resources2.ResourceLookup.LBWVlwKjXnk(2248)) & tag
            End If
            Return ""
        End Function

        Private Sub WriteIndented(ByVal text As String)
            Me._writer.Write(Me._indent.ToString() & text)
        End Sub

        Private Sub WriteLine(ByVal text As String)
            Me.WriteIndented(text & Me._newLine)
        End Sub

        ''' <summary>
        ''' Removes every occurrence of one looked-up string; with quoting off, a Nothing value
        ''' reaches Replace and throws NullReferenceException.
        ''' </summary>
        Private Function StripInvalidChars(ByVal value As String) As String
            Return value.Replace(CStr(Resources2.ResourceLookup.LBWVlwKjXnk(10468)), "")
        End Function

#End Region
    End Class

    Partial Friend NotInheritable Class ListBackedDictionary
        Implements IDictionary, ICollection, IEnumerable

#Region "Private Fields"

        ''' <summary>
        ''' Key lookup; Hashtable.Add throws on a duplicate key, and because Add and Insert2 call it
        ''' before touching the list, the list never gains a duplicate either.
        ''' </summary>
        Private _table As Hashtable
        ''' <summary>
        ''' DictionaryEntry items in position order; the source for Count, Keys, Values, index
        ''' access and enumeration.
        ''' </summary>
        Private _entries As ArrayList

#End Region

#Region "Public Properties"

        Public ReadOnly Property Count() As Integer Implements ICollection.Count
            Get
                Return Me._entries.Count
            End Get
        End Property

        Public ReadOnly Property IsFixedSize() As Boolean Implements IDictionary.IsFixedSize
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property IsReadOnly() As Boolean Implements IDictionary.IsReadOnly
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property IsSynchronized() As Boolean Implements ICollection.IsSynchronized
            Get
                Return False
            End Get
        End Property

        Public Function GetValueAt(ByVal index As Int32) As Object
            Return DirectCast(Me._entries(index), DictionaryEntry).Value
        End Function

        ''' <summary>
        ''' Replaces the value at an existing position and keeps its key; with (a,1),(b,2),
        ''' InsertAt(1, 9) gives (a,1),(b,9) and the table maps b to 9.
        ''' </summary>
        Public Sub InsertAt(ByVal index As Int32, ByVal value As Object)
            Dim key As Object
            If index < 0 OrElse index >= Count Then
                Throw New ArgumentOutOfRangeException(CStr(Resources2.ResourceLookup.LBWVlwKjXnk(313406)))
            End If
            Dim de As DictionaryEntry = DirectCast(Me._entries(index), DictionaryEntry)
            key = de.Key
            Me._entries(index) = New DictionaryEntry(key, value)
            Me._table(key) = value
        End Sub

        ''' <summary>
        ''' Get returns the Hashtable result, Nothing for an absent key; Set updates an existing key
        ''' in place without moving it, and appends a new key through Add.
        ''' </summary>
        Default Public Property Item(ByVal key As Object) As Object Implements IDictionary.Item
            Get
                Return Me._table(key)
            End Get
            Set(ByVal value As Object)
                If Me._table.Contains(key) Then
                    Me._table(key) = value
                    Me._entries(Me.IndexOfKey(key)) = New DictionaryEntry(key, value)
                Else
                    Me.Add(key, value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Builds a fresh list on each call, so later changes to the dictionary do not show in a
        ''' list already returned.
        ''' </summary>
        Public ReadOnly Property Keys() As ICollection Implements IDictionary.Keys
            Get
                Dim i As Int32
                Dim keyList As ArrayList

                keyList = New ArrayList
                For i = 0 To Me._entries.Count - 1
                    keyList.Add(DirectCast(Me._entries(i), DictionaryEntry).Key)
                Next
                Return keyList
            End Get
        End Property

        Public ReadOnly Property Values() As ICollection Implements IDictionary.Values
            Get
                Dim i As Int32
                Dim valueList As ArrayList

                valueList = New ArrayList
                For i = 0 To Me._entries.Count - 1
                    valueList.Add(DirectCast(Me._entries(i), DictionaryEntry).Value)
                Next
                Return valueList
            End Get
        End Property

        Public ReadOnly Property SyncRoot() As Object Implements ICollection.SyncRoot
            Get
                Return Me
            End Get
        End Property

#End Region

#Region "Public Methods"

        Public Sub Add(ByVal key As Object, ByVal value As Object) Implements IDictionary.Add
            Me._table.Add(key, value)
            Me._entries.Add(New DictionaryEntry(key, value))
        End Sub

        Public Sub Clear() Implements IDictionary.Clear
            Me._table.Clear()
            Me._entries.Clear()
        End Sub

        Public Function Contains(ByVal key As Object) As Boolean Implements IDictionary.Contains
            Return Me._table.Contains(key)
        End Function

        ''' <summary>
        ''' Copies DictionaryEntry items in position order, not the hashtable's order.
        ''' </summary>
        Public Sub CopyTo(ByVal array As Array, ByVal index As Int32) Implements ICollection.CopyTo
            Me._entries.CopyTo(array, index)
        End Sub

        Public Sub CopyTo2(ByVal array() As DictionaryEntry, ByVal index As Integer)
            Me._entries.CopyTo(array, index)
        End Sub

        ''' <summary>
        ''' An index equal to Count appends; the table add runs first so a duplicate key throws
        ''' before the list changes.
        ''' </summary>
        Public Sub Insert2(ByVal index As Int32, ByVal key As Object, ByVal value As Object)
            If index > Me.Count Then
                Throw New ArgumentOutOfRangeException(CStr(Resources2.ResourceLookup.LBWVlwKjXnk(313406)))
            End If
            Me._table.Add(key, value)
            Me._entries.Insert(index, New DictionaryEntry(key, value))
        End Sub

        ''' <summary>
        ''' Clears the table first, then removes the list entry at the position IndexOfKey reports.
        ''' </summary>
        Public Sub Remove(ByVal key As Object) Implements IDictionary.Remove
            Me._table.Remove(key)
            Me._entries.RemoveAt(Me.IndexOfKey(key))
        End Sub

        ''' <summary>
        ''' The key is read from the list entry so the matching table entry can be removed before
        ''' the list shrinks.
        ''' </summary>
        Public Sub RemoveAt2(ByVal index As Int32)
            If index >= Me.Count Then
                Throw New ArgumentOutOfRangeException(CStr(Resources2.ResourceLookup.LBWVlwKjXnk(313406)))
            End If
            Me._table.Remove(DirectCast(Me._entries(index), DictionaryEntry).Key)
            Me._entries.RemoveAt(index)
        End Sub

        ''' <summary>
        ''' All three enumerators are DictionaryCursor instances given _entries, so iteration
        ''' follows list position rather than hashtable order.
        ''' </summary>
        Public Function GetEnumerator2() As IEnumerator
            Return New DictionaryCursor(Me._entries)
        End Function

        Private Function IDictionary_GetEnumerator() As IDictionaryEnumerator Implements IDictionary.GetEnumerator
            Return New DictionaryCursor(Me._entries)
        End Function

        Private Function IEnumerable_GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return New DictionaryCursor(Me._entries)
        End Function

#End Region

    End Class
End Class
End Namespace
