' Stand-in for the WibuKey COM interop library (WIBUKEYLib).
'
' The WibuKey dongle is a hardware device that is not present on these machines, so this
' stand-in behaves like a WibuKey runtime that finds no box: Open, Access, CheckEntry, Encrypt
' and Decrypt all fail and leave LastErrorCode at NoBoxErrorCode, the box entry list is empty
' (EOF at once, IsValid False), and no entry carries any remaining licence time. No code path of
' the caller can therefore read this as "licensed".
'
' Only the members that src/ calls are declared (see shared/thirdparty/Other.md).

Namespace Global.WIBUKEYLib

    ''' <summary>The WibuKey access object (the COM interface behind the Wibukey coclass).</summary>
    Public Interface IWibukey
        Property WkBoxSimUsed As Boolean
        Property ExpirationDateCheckMode As Boolean
        Property RestrictedUserQuantityMode As Boolean
        Property UsedSubsystems As Integer
        Property FirmCode As Integer
        Property UserCode As Integer
        Property TextData As String
        ReadOnly Property LastErrorCode As Integer
        ReadOnly Property UserIdentification As Integer
        ReadOnly Property UsedBoxEntry As IBoxEntry
        ReadOnly Property UsedSubsystem As ISubsystem
        ''' <summary>
        ''' Typed Object (a VARIANT): the callers both compare it with a number
        ''' (<c>UsedAddedEntry = 65535</c>, <c>restlaufzeit = UsedAddedEntry</c>) and cast it to
        ''' <see cref="IAddedEntry"/>. The object returned does both.
        ''' </summary>
        ReadOnly Property UsedAddedEntry As Object
        Sub Open()
        Sub Access()
        Function CheckEntry() As Boolean
        Sub Encrypt()
        Sub Decrypt()
    End Interface

    ''' <summary>Cursor over the entries of the box in use.</summary>
    Public Interface IBoxEntry
        ReadOnly Property EOF As Boolean
        ReadOnly Property IsValid As Boolean
        ReadOnly Property HasExpirationDate As Boolean
        ReadOnly Property [Type] As Integer
        Sub First()
        Sub [Next]()
        Sub MoveFirst()
        Sub MoveNext()
    End Interface

    ''' <summary>The WibuKey subsystem (local driver or network server) in use.</summary>
    Public Interface ISubsystem
        ReadOnly Property ServerName As String
        ReadOnly Property Address As String
        ReadOnly Property MaximumUserCount As Integer
        ReadOnly Property FreeUserCount As Integer
        Sub First()
        Sub [Next]()
    End Interface

    ''' <summary>An added (licence) entry of a box.</summary>
    Public Interface IAddedEntry
        ReadOnly Property ExpDateDelta As Integer
    End Interface

    ''' <summary>
    ''' The WibuKey object. With no dongle attached every operation fails with
    ''' <see cref="NoBoxErrorCode"/>.
    ''' </summary>
    Public Class Wibukey
        Implements IWibukey

        ''' <summary>
        ''' Error code reported when no WibuKey box can be found. The number is this stand-in's
        ''' choice (non-zero, and not 35, which the caller reports as "no free accesses").
        ''' </summary>
        Public Const NoBoxErrorCode As Integer = 17

        Private ReadOnly _boxEntry As New NoBoxEntry()
        Private ReadOnly _subsystem As New NoSubsystem()
        Private ReadOnly _addedEntry As New NoAddedEntry()
        Private _lastError As Integer

        Public Property WkBoxSimUsed As Boolean Implements IWibukey.WkBoxSimUsed
        Public Property ExpirationDateCheckMode As Boolean Implements IWibukey.ExpirationDateCheckMode
        Public Property RestrictedUserQuantityMode As Boolean Implements IWibukey.RestrictedUserQuantityMode
        Public Property UsedSubsystems As Integer Implements IWibukey.UsedSubsystems
        Public Property FirmCode As Integer Implements IWibukey.FirmCode
        Public Property UserCode As Integer Implements IWibukey.UserCode
        Public Property TextData As String = "" Implements IWibukey.TextData

        Public ReadOnly Property LastErrorCode As Integer Implements IWibukey.LastErrorCode
            Get
                Return _lastError
            End Get
        End Property

        ''' <summary>No box, so no user identification: 0.</summary>
        Public ReadOnly Property UserIdentification As Integer Implements IWibukey.UserIdentification
            Get
                Return 0
            End Get
        End Property

        Public ReadOnly Property UsedBoxEntry As IBoxEntry Implements IWibukey.UsedBoxEntry
            Get
                Return _boxEntry
            End Get
        End Property

        Public ReadOnly Property UsedSubsystem As ISubsystem Implements IWibukey.UsedSubsystem
            Get
                Return _subsystem
            End Get
        End Property

        Public ReadOnly Property UsedAddedEntry As Object Implements IWibukey.UsedAddedEntry
            Get
                Return _addedEntry
            End Get
        End Property

        ''' <summary>Looks for the box: there is none.</summary>
        Public Sub Open() Implements IWibukey.Open
            _lastError = NoBoxErrorCode
        End Sub

        Public Sub Access() Implements IWibukey.Access
            _lastError = NoBoxErrorCode
        End Sub

        ''' <summary>No box, so no entry can be checked: always False.</summary>
        Public Function CheckEntry() As Boolean Implements IWibukey.CheckEntry
            _lastError = NoBoxErrorCode
            Return False
        End Function

        Public Sub Encrypt() Implements IWibukey.Encrypt
            _lastError = NoBoxErrorCode
        End Sub

        Public Sub Decrypt() Implements IWibukey.Decrypt
            _lastError = NoBoxErrorCode
        End Sub
    End Class

    ''' <summary>The entry list of a missing box: empty, so always at EOF and never valid.</summary>
    Friend NotInheritable Class NoBoxEntry
        Implements IBoxEntry

        Public ReadOnly Property EOF As Boolean Implements IBoxEntry.EOF
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property IsValid As Boolean Implements IBoxEntry.IsValid
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property HasExpirationDate As Boolean Implements IBoxEntry.HasExpirationDate
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property [Type] As Integer Implements IBoxEntry.Type
            Get
                Return 0
            End Get
        End Property

        Public Sub First() Implements IBoxEntry.First
        End Sub

        Public Sub [Next]() Implements IBoxEntry.Next
        End Sub

        Public Sub MoveFirst() Implements IBoxEntry.MoveFirst
        End Sub

        Public Sub MoveNext() Implements IBoxEntry.MoveNext
        End Sub
    End Class

    ''' <summary>No subsystem answered: no server name, no address, no users.</summary>
    Friend NotInheritable Class NoSubsystem
        Implements ISubsystem

        Public ReadOnly Property ServerName As String Implements ISubsystem.ServerName
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property Address As String Implements ISubsystem.Address
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property MaximumUserCount As Integer Implements ISubsystem.MaximumUserCount
            Get
                Return 0
            End Get
        End Property

        Public ReadOnly Property FreeUserCount As Integer Implements ISubsystem.FreeUserCount
            Get
                Return 0
            End Get
        End Property

        Public Sub First() Implements ISubsystem.First
        End Sub

        Public Sub [Next]() Implements ISubsystem.Next
        End Sub
    End Class

    ''' <summary>
    ''' The added entry of a missing box. Its value (and remaining time) is 0; it converts to a
    ''' number (IConvertible, CType to Long, = and &lt;&gt; with numbers) so that late-bound
    ''' comparisons and assignments with numbers (Option Strict Off callers) see 0, i.e. "no time
    ''' left".
    ''' </summary>
    Friend NotInheritable Class NoAddedEntry
        Implements IAddedEntry, IConvertible

        Public ReadOnly Property ExpDateDelta As Integer Implements IAddedEntry.ExpDateDelta
            Get
                Return 0
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return "0"
        End Function

        ' Late-bound "UsedAddedEntry = 65535" (Option Strict Off callers) looks for these operators;
        ' "restlaufzeit = UsedAddedEntry" (to Long) goes through IConvertible or the conversion.
        Public Shared Widening Operator CType(entry As NoAddedEntry) As Long
            Return 0
        End Operator

        Public Shared Operator =(entry As NoAddedEntry, value As Long) As Boolean
            Return value = 0
        End Operator

        Public Shared Operator <>(entry As NoAddedEntry, value As Long) As Boolean
            Return value <> 0
        End Operator

        Public Shared Operator =(value As Long, entry As NoAddedEntry) As Boolean
            Return value = 0
        End Operator

        Public Shared Operator <>(value As Long, entry As NoAddedEntry) As Boolean
            Return value <> 0
        End Operator

        Public Function GetTypeCode() As TypeCode Implements IConvertible.GetTypeCode
            Return TypeCode.Int32
        End Function

        Public Function ToBoolean(provider As IFormatProvider) As Boolean Implements IConvertible.ToBoolean
            Return False
        End Function

        Public Function ToChar(provider As IFormatProvider) As Char Implements IConvertible.ToChar
            Return ChrW(0)
        End Function

        Public Function ToSByte(provider As IFormatProvider) As SByte Implements IConvertible.ToSByte
            Return 0
        End Function

        Public Function ToByte(provider As IFormatProvider) As Byte Implements IConvertible.ToByte
            Return 0
        End Function

        Public Function ToInt16(provider As IFormatProvider) As Short Implements IConvertible.ToInt16
            Return 0
        End Function

        Public Function ToUInt16(provider As IFormatProvider) As UShort Implements IConvertible.ToUInt16
            Return 0
        End Function

        Public Function ToInt32(provider As IFormatProvider) As Integer Implements IConvertible.ToInt32
            Return 0
        End Function

        Public Function ToUInt32(provider As IFormatProvider) As UInteger Implements IConvertible.ToUInt32
            Return 0
        End Function

        Public Function ToInt64(provider As IFormatProvider) As Long Implements IConvertible.ToInt64
            Return 0
        End Function

        Public Function ToUInt64(provider As IFormatProvider) As ULong Implements IConvertible.ToUInt64
            Return 0
        End Function

        Public Function ToSingle(provider As IFormatProvider) As Single Implements IConvertible.ToSingle
            Return 0
        End Function

        Public Function ToDouble(provider As IFormatProvider) As Double Implements IConvertible.ToDouble
            Return 0
        End Function

        Public Function ToDecimal(provider As IFormatProvider) As Decimal Implements IConvertible.ToDecimal
            Return 0
        End Function

        Public Function ToDateTime(provider As IFormatProvider) As Date Implements IConvertible.ToDateTime
            Throw New InvalidCastException("A WibuKey added entry is not a date.")
        End Function

        Public Overloads Function ToString(provider As IFormatProvider) As String Implements IConvertible.ToString
            Return "0"
        End Function

        Public Function ToType(conversionType As Type, provider As IFormatProvider) As Object Implements IConvertible.ToType
            Return Convert.ChangeType(0, conversionType, provider)
        End Function
    End Class

End Namespace
