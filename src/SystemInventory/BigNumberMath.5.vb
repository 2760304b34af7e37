' Reads line-oriented text from a file path or a TextReader one field at a time, classing each
' field as a section header, a key/value pair or a comment line. ReadField calls ParseField, which
' clears the builders, peeks one character and branches on it. ReadRow and ReadCell loop over
' ReadField until they reach a field of the kind they want. The field state moves from Initial to
' Reading and ends at EndOfData or Closed.
Imports System.IO
Imports System.Text

Namespace SystemInventory
Partial Friend NotInheritable Class BigNumberMath
	Partial Friend Class CsvReader
		Implements IDisposable

		#Region "Fields"
		Private _primed As Integer = 1
		Private _started As Integer = 1
		Private _link As LinkKind = LinkKind.Other
		Private _buffer As TextReader
		Private _name As StringBuilder = New StringBuilder()
		Private _key As StringBuilder = New StringBuilder()
		Private _label As StringBuilder = New StringBuilder()
		Private _fieldState As FieldState = FieldState.Initial
		Private _atEnd As Boolean
		Private _disposed As Boolean
		Private _separators As Char() = New Char() {";"c}
		Private _cache As Char() = New Char() {"="c}
		#End Region

		#Region "Properties"
		Public Property HasLookahead As Boolean

		Public Property SkipBlanks As Boolean = True
		#End Region

		#Region "Constructors"
		Public Sub New(ByVal path As String)
			_buffer = New StreamReader(path)
		End Sub

		Public Sub New(ByVal reader As TextReader)
			_buffer = reader
		End Sub
		#End Region

		#Region "Public Methods"
		Public Function ReadField() As Boolean
			Dim result As Boolean = False
			' After end of data or CloseReader, every call returns False without touching the
			' reader.
			If _fieldState = FieldState.EndOfData OrElse _fieldState = FieldState.Closed Then
				Return result
			End If
			_fieldState = FieldState.Reading
			result = ParseField()
			Return result
		End Function

		''' <summary>
		''' Returns True when it stops on a section header and False at end of data; key/value and
		''' other fields are passed over.
		''' </summary>
		Public Function ReadRow() As Boolean
			Dim result As Boolean = False
			Do
				result = ReadField()
				If _link = LinkKind.Section Then
					Exit Do
				End If
			Loop While result
			Return result
		End Function

		''' <summary>
		''' Returns True on the next key/value field; a section header returns False so cell
		''' iteration stops at the section boundary.
		''' </summary>
		Public Function ReadCell() As Boolean
			Dim result As Boolean = False
			Do
				result = ReadField()
				If _link = LinkKind.Section Then
					result = False
					Exit Do
				End If
				If _link = LinkKind.KeyValue Then
					Exit Do
				End If
			Loop While result
			Return result
		End Function

		Public Sub CloseReader()
			FlushBuilders()
			_fieldState = FieldState.Closed
			If _buffer IsNot Nothing Then
				_buffer.Close()
			End If
		End Sub

		Public Sub Dispose() Implements IDisposable.Dispose
			Dispose(True)
		End Sub

		Public Function GetEmptyDelimiters() As Char()
			Return New Char(-1) {}
		End Function

		Public Sub ResetDelimiters(ByVal delimiters As Char())
		End Sub

		Public Function CopyDelimiters() As Char()
			' A new array is returned, so changes to it leave _cache unchanged.
			Dim result(_cache.Length - 1) As Char
			Array.Copy(_cache, 0, result, 0, _cache.Length)
			Return result
		End Function

		Public Sub SetDelimiters(ByVal delimiters As Char())
			' ReadEscapedField reads element 0 of this array, so an empty array is rejected.
			If delimiters.Length < 1 Then
				Throw New ArgumentException("")
			End If
			_cache = delimiters
		End Sub
		#End Region

		#Region "Protected Methods"
		Protected Overridable Sub Dispose(ByVal disposing As Boolean)
			' Repeated calls return here, so the reader is closed only once.
			If _disposed Then
				Return
			End If
			_buffer.Close()
			_disposed = True
			If disposing Then
				GC.SuppressFinalize(Me)
			End If
		End Sub
		#End Region

		#Region "Private Methods"
		Private Sub FlushBuilders()
			' Clearing every builder and the link kind keeps one field's text and kind from
			' carrying into the next.
			_name.Remove(0, _name.Length)
			_key.Remove(0, _key.Length)
			_label.Remove(0, _label.Length)
			_link = LinkKind.Other
			_atEnd = False
		End Sub

		Private Function ParseField() As Boolean
			Dim result As Boolean = True
			' The character is only peeked here; each branch below decides whether to consume it.
			Dim peeked As Integer = PeekChar()
			FlushBuilders()
			If IsCommentChar(peeked) Then
				_link = LinkKind.Other
				ReadChar()
				AppendNextChar()
				Return result
			End If
			Dim ch As Integer = peeked
			Select Case ch
				Case -1
					_fieldState = FieldState.EndOfData
					result = False
				' Tab, carriage return and space are skipped and parsing restarts.
				Case 9, 13, 32
					SkipSpaces()
					result = ParseField()
				' A bare line feed returns True with link kind Other, so ReadRow and ReadCell loop
				' past empty lines.
				Case 10
					ReadChar()
				' Character 91 is '[', which starts a section header.
				Case 91
					ReadSection()
				Case Else
					ReadEscapedField()
			End Select
			Return result
		End Function

		Private Sub AppendNextChar()
			Dim ch As Integer = -1
			SkipSpaces()
			_atEnd = True
			' Characters are appended up to and including the line end, then EmitBuffer trims
			' surrounding whitespace.
			Do
				ch = ReadChar()
				_label.Append(ChrW(ch))
			Loop While Not IsLineEnd(ch)
			EmitBuffer(_label)
		End Sub

		Private Sub EmitBuffer(ByVal sb As StringBuilder)
			Dim text As String = sb.ToString()
			sb.Remove(0, sb.Length)
			sb.Append(text.Trim(Nothing))
		End Sub

		Private Sub ReadEscapedField()
			Dim ch As Integer = -1
			_link = LinkKind.KeyValue
			ch = PeekChar()
			' A line end reached before the separator raises CsvFormatException.
			Do While Not IsKeySeparator(ch)
				If IsLineEnd(ch) Then
					Throw New CsvFormatException(Me, String.Format("", _cache(0)))
				End If
				_name.Append(ChrW(ReadChar()))
				ch = PeekChar()
			Loop
			' Consumes the separator before the value is read.
			ReadChar()
			BeginValue()
			ReadValue()
			EmitBuffer(_name)
		End Sub
		#End Region

	End Class
End Class
End Namespace
