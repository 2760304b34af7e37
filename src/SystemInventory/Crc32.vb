' Computes CRC-32 checksums over byte arrays and encoded strings using a shared 256-entry lookup
' table. The shared constructor allocates the table and records the reflected CRC-32 polynomial,
' but the table stays empty until BuildTable runs, either directly or through SeedFromInt,
' SeedFromLong or ResetToDefault by way of UpdatePolynomial. Every hash call checks the built flag
' first and throws if no table exists, so one of those setup calls must come before any hashing.
' The text overloads encode the string, then pass the bytes down the same chain to ComputeHash2.
Imports System.Runtime.CompilerServices
Imports System.Text

Namespace SystemInventory
Partial Friend NotInheritable Class BigNumberMath
Friend NotInheritable Class Crc32

    ''' <summary>
    ''' Typed as Object but always holds the UInteger(255) array created by the shared constructor,
    ''' and each access casts it back to UInteger(). Entry n is the remainder of byte n after eight
    ''' shift steps.
    ''' </summary>
    Private Shared _crcTable As Object

	Private Shared _polynomial As UInteger

	''' <summary>
	''' Set only by BuildTable and never cleared, so once True every later BuildTable call returns
	''' early and the polynomial and table stay fixed for the process.
	''' </summary>
	Private Shared _isInitialized As Boolean

    ''' <summary>
    ''' Get whether the table is built
    ''' </summary>
    Public Shared ReadOnly Property IsInitialized() As Boolean
        <MethodImpl(MethodImplOptions.NoInlining)>
        Get
            Return Crc32._isInitialized
        End Get
    End Property

    ''' <summary>
    ''' Get default polynomial
    ''' </summary>
    <CLSCompliant(False)> _
    Public Shared ReadOnly Property Polynomial() As UInteger
        <MethodImpl(MethodImplOptions.NoInlining)>
        Get
            Return Crc32._polynomial
        End Get
    End Property

    ''' <summary>
    ''' Init crc with default polynomial
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Shared Sub New()
        ' The default polynomial is recorded here without filling the table, so IsInitialized is
        ' still False once type setup finishes.
        InitializeRuntime()
        Crc32._crcTable = New UInteger(255) {}
        Crc32._polynomial = &HEDB88320UI
    End Sub

    ''' <summary>
    ''' All members are Shared, so callers never create instances, and this constructor only runs
    ''' the same runtime setup.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Private Sub New()
        InitializeRuntime()
    End Sub

    ''' <summary>
    ''' Init new polynomial
    ''' </summary>
    ''' <param name="polynomial"></param>
    <CLSCompliant(False), MethodImpl(MethodImplOptions.NoInlining)> _
    Public Shared Sub BuildTable(ByVal polynomial As UInteger)
        ' A later call with a different polynomial is ignored, so a seed call or ResetToDefault
        ' after the table exists leaves the table unchanged.
        If Crc32._isInitialized Then
            Return
        End If

        Crc32._polynomial = polynomial

        For i As UInteger = 0UI To 255UI
            Dim temp As UInteger = i

            ' Eight rounds, one per input bit, least significant bit first as in the reflected
            ' CRC-32 form.
            For j As Integer = 8 To 1 Step -1
                If (temp And 1UI) = 1UI Then
                    ' Example with the default polynomial: for i = 128, seven rounds shift the
                    ' single set bit down to 1, and the eighth round gives 0 Xor &HEDB88320, so
                    ' entry 128 is &HEDB88320, while entry 0 stays 0.
                    temp = CUInt(temp >> 1) Xor Crc32._polynomial
                Else
                    temp >>= 1
                End If
            Next

            DirectCast(Crc32._crcTable, UInteger())(CInt(i)) = temp
        Next

        Crc32._isInitialized = True
    End Sub

    ''' <summary>
    ''' Init polynomial from integer value
    ''' </summary>
    ''' <param name="value"></param>
    <MethodImpl(MethodImplOptions.NoInlining)> _
    Public Shared Sub SeedFromInt(ByVal value As Integer)
        ' Round-tripping through BitConverter keeps the same 32 bits, so the seed is the value
        ' reinterpreted as unsigned; for example, -1 becomes &HFFFFFFFF.
        Dim data() As Byte = DirectCast(IntToBytes(value), Byte())
        Dim seed As UInteger = ReadUInt32(data, 0)

        UpdatePolynomial(seed)
    End Sub

    ''' <summary>
    ''' Init polynomial from long value
    ''' </summary>
    ''' <param name="value"></param>
    <MethodImpl(MethodImplOptions.NoInlining)> _
    Public Shared Sub SeedFromLong(ByVal value As Long)
        ' Keeps only the low 32 bits, so &H100000001 gives seed 1.
        Dim seed As UInteger = CUInt(value And &HFFFFFFFFL)

        UpdatePolynomial(seed)
    End Sub

    ''' <summary>
    ''' Get polynomial by default
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)> _
    Public Shared Sub ResetToDefault()
        UpdatePolynomial(&HEDB88320UI)
    End Sub

    ''' <summary>
    ''' Get crc32 hash
    ''' </summary>
    ''' <param name="data"></param>
    <MethodImpl(MethodImplOptions.NoInlining)> _
    Public Shared Function ComputeHash2(ByVal data As Object) As Byte()
        ' The error text is looked up by numeric id.
        If Not Crc32._isInitialized Then
            Throw New InvalidOperationException(DirectCast(GetErrorMessage(312492), String))
        End If

        Dim result As UInteger = 0UI
        ' A Nothing argument throws here. An empty array skips the loop and yields 0 after the
        ' final inversion, which is returned as four zero bytes.
        Dim length As UInteger = CUInt(DirectCast(data, Array).Length)
        Dim i As UInteger = 0UI
        ' The register starts at all ones and is inverted at the end, as standard CRC-32 does. For
        ' ASCII "123456789" with the default polynomial, the result is &HCBF43926.
        Dim crc As UInteger = &HFFFFFFFFUI

        While i < length
            ' Each step indexes the table with the next input byte Xor the register's low byte,
            ' then combines that entry with the register shifted right by 8.
            crc = CUInt(crc >> 8) Xor DirectCast(Crc32._crcTable, UInteger())(CInt(DirectCast(data, Byte())(CInt(i)) Xor (crc And &HFFUI)))
            i += 1UI
        End While

        result = crc Xor &HFFFFFFFFUI

        ' BitConverter uses the machine byte order, so on little-endian hosts &HCBF43926 comes
        ' back as the bytes 26 39 F4 CB.
        Return DirectCast(UInt32ToBytes(result), Byte())
    End Function

    ''' <summary>
    ''' Get crc32 hash with string content
    ''' </summary>
    ''' <param name="data"></param>
    <MethodImpl(MethodImplOptions.NoInlining)> _
    Public Shared Function ComputeAsciiHash(ByVal data As Object) As Byte()
        ' Encoding.ASCII replaces characters above 127 with '?' before hashing, so different
        ' non-ASCII strings can hash equal.
        Return DirectCast(EncodeAndHash(data, GetAsciiEncoding()), Byte())
    End Function

    ''' <summary>
    ''' Get crc32 hash with string content
    ''' </summary>
    ''' <param name="data"></param>
    <MethodImpl(MethodImplOptions.NoInlining)> _
    Public Shared Function ComputeHexString(ByVal data As Object) As String
        Dim sOut As String
        Dim bIn As Byte()
        Dim i As Integer

        sOut = ""
        bIn = DirectCast(EncodeAndHash(data, GetAsciiEncoding()), Byte())
        i = 0
        While i < bIn.Length
            ' Each checksum byte is formatted with a format string looked up by id and appended in
            ' array order, so the text follows the byte order returned by ComputeHash2.
            sOut = DirectCast(AppendText(sOut, bIn(i).ToString(DirectCast(GetErrorMessage(243536), String))), String)
            i += 1
        End While

        Return sOut
    End Function

    ''' <summary>
    ''' Get crc32 hash with string content
    ''' </summary>
    ''' <param name="data"></param>
    ''' <param name="encoding"></param>
    <MethodImpl(MethodImplOptions.NoInlining)> _
    Public Shared Function HashEncodedText(ByVal data As Object, ByVal encoding As Object) As Byte()
        ' Encoding happens first, so the checksum depends on the encoding passed, and the same
        ' text gives different results under different encodings.
        Dim bytes() As Byte = DirectCast(GetEncodedBytes(encoding, data), Byte())

        Return DirectCast(ComputeHashBytes(bytes), Byte())
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)> _
    Friend Shared Sub InitializeRuntime()
        Global.Bootstrap.Bootstrapper.WarmUp()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)> _
    Friend Shared Function IntToBytes(ByVal value As Integer) As Object
        Return BitConverter.GetBytes(value)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)> _
    Friend Shared Function ReadUInt32(ByVal data As Object, ByVal startIndex As Integer) As UInteger
        Return BitConverter.ToUInt32(DirectCast(data, Byte()), startIndex)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)> _
    Friend Shared Sub UpdatePolynomial(ByVal polynomial As UInteger)
        BuildTable(polynomial)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)> _
    Friend Shared Function GetErrorMessage(ByVal id As Integer) As Object
        Return Global.Resources2.ResourceLookup.LBWVlwKjXnk(id)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)> _
    Friend Shared Function UInt32ToBytes(ByVal value As UInteger) As Object
        Return BitConverter.GetBytes(value)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)> _
    Friend Shared Function GetAsciiEncoding() As Object
        Return Encoding.ASCII
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)> _
    Friend Shared Function EncodeAndHash(ByVal data As Object, ByVal textEncoding As Object) As Object
        Return HashEncodedText(data, textEncoding)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)> _
    Friend Shared Function AppendText(ByVal str1 As Object, ByVal str2 As Object) As Object
        Return String.Concat(DirectCast(str1, String), DirectCast(str2, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)> _
    Friend Shared Function GetEncodedBytes(ByVal textEncoding As Object, ByVal text As Object) As Object
        Return DirectCast(textEncoding, Encoding).GetBytes(DirectCast(text, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)> _
    Friend Shared Function ComputeHashBytes(ByVal data As Object) As Object
        Return ComputeHash2(data)
    End Function

End Class
End Class
End Namespace
