' Holds a CustomRsa verifier for checking signed data and supplies wrappers over file, stream,
' string, Base64 and RSA XML key operations. The constructor stores the given verifier, and the
' Verifier property creates a default CustomRsa on first read when none is stored. VerifySignature
' passes its two byte arrays to the verifier's VerifySignatureData through InvokeVerify and turns
' any exception into False. ReadFileBytes loads a whole file into memory and reports any failure
' as an empty array rather than an exception. Most remaining members cast their Object arguments
' to the expected type and forward a single framework call.
Imports System
Imports System.linq
Imports System.Text
Imports System.Xml
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Security.Cryptography
Imports System.Management

Namespace SystemInventory
Partial Friend NotInheritable Class BigNumberMath
Partial Friend NotInheritable Class PayloadBuilder

    ''' <summary>
    ''' Typed as Object and cast to CustomRsa on read. It stays Nothing until the constructor or the
    ''' Verifier getter assigns it.
    ''' </summary>
    Private _verifier As Object

    Private _buffer As Object = New Byte(-1) {}

    Private _signatureText As Object = ""

    Private _isInvalid As Boolean

    <MethodImpl(MethodImplOptions.NoInlining)>
    Private Shared Function ReadFileBytes(ByVal filePath As Object) As Byte()
        ' Any failure, including a missing file, denied access or a cast error, is caught here and
        ' returned as an empty array, so callers cannot tell a failed read from an empty file.
        Try
            Dim data As Byte() = Nothing
            Dim readStream As FileStream = DirectCast(OpenFile(filePath, FileMode.Open, FileAccess.Read, FileShare.Read), FileStream)
            Try
                ' The array size comes from the stream length at open time. CInt throws
                ' OverflowException for files longer than Integer.MaxValue bytes, which also ends
                ' in the empty result.
                data = New Byte(CInt(GetStreamLength(readStream)) - 1) {}
                PayloadBuilder.ReadStream(readStream, data, 0, data.Length)
            Finally
                ' The Finally block closes the stream even when the read throws, before the outer
                ' Catch runs.
                CloseStream(readStream)
            End Try
            Return data
        Catch
            Return New Byte(-1) {}
        End Try
    End Function

    ''' <summary>
    ''' Create new instance of <see cref="PayloadBuilder"/>
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Sub New(ByVal service As CustomRsa)
        ' The shared runtime setup runs before any other constructor work.
        InitializeProvider()

        Try
            ' This ArgumentNullException is caught by the empty Catch below, so a null service
            ' still yields an object; its verifier stays Nothing and is created later by the
            ' Verifier getter.
            If service Is Nothing Then
                Throw New ArgumentNullException(DirectCast(GetMessage(312482), String))
            End If

            Me.Verifier = service

            Me._isInvalid = False
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Get commom license provider
    ''' </summary>
    Public Property Verifier As CustomRsa
        <MethodImpl(MethodImplOptions.NoInlining)>
        Get
            Try
                ' On the first read with no verifier, a new CustomRsa is stored. If its
                ' constructor throws, the exception is swallowed and Nothing is returned.
                If Me._verifier Is Nothing Then
                    Me._verifier = New CustomRsa()
                End If
            Catch
            End Try

            Return DirectCast(Me._verifier, CustomRsa)
        End Get
        <MethodImpl(MethodImplOptions.NoInlining)>
        Set(ByVal a As CustomRsa)
            ' Assigning Nothing clears the verifier, so the next read creates a fresh default one.
            Me._verifier = a
        End Set
    End Property

    ''' <summary>
    ''' Verify signature
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function VerifySignature(ByVal service As Object, ByVal key As Object, ByVal softwareKey As Object) As Boolean
        Try
            ' Exceptions from the casts or from VerifySignatureData, such as a wrong argument
            ' type, come back as False, the same as a failed check.
            Return InvokeVerify(service, key, softwareKey)
        Catch
            Return False
        End Try
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub InitializeProvider()
        Global.Bootstrap.Bootstrapper.WarmUp()
    End Sub

    ''' <summary>
    ''' Fill buffer with random bytes
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub FillRandomBytes(ByVal generator As Object, ByVal prefixBytes As Object)
        ' Fills the whole passed array in place, so its length decides how many random bytes are
        ' produced.
        DirectCast(generator, RandomNumberGenerator).GetBytes(DirectCast(prefixBytes, Byte()))
    End Sub

	<MethodImpl(MethodImplOptions.NoInlining)>
	friend shared function GetBaseStream(byteReader As Object) As Object
		return DirectCast(byteReader, BinaryReader).BaseStream
	End Function

	<MethodImpl(MethodImplOptions.NoInlining)>
	friend shared function GetStreamLength(readStream As Object) As long
		return DirectCast(readStream, Stream).Length
	End Function

	<MethodImpl(MethodImplOptions.NoInlining)>
	friend shared function ReadBytesFrom(byteReader As Object, count As Integer) As Object
		return DirectCast(byteReader, BinaryReader).ReadBytes(count)
	End Function

	<MethodImpl(MethodImplOptions.NoInlining)>
	friend shared sub CloseReader(byteReader As Object)
		DirectCast(byteReader, BinaryReader).Close()
	End Sub

	<MethodImpl(MethodImplOptions.NoInlining)>
	friend shared sub CloseStream(readStream As Object)
		DirectCast(readStream, Stream).Close()
	End Sub

	<MethodImpl(MethodImplOptions.NoInlining)>
	friend shared function ReadTextLine(xmlReader As Object) As Object
		' Returns Nothing at end of input.
		return DirectCast(xmlReader, TextReader).ReadLine()
	End Function

	<MethodImpl(MethodImplOptions.NoInlining)>
	friend shared function SplitText(str As Object, splitChars As Object) As Object
		' Adjacent separators produce empty entries, because no split options are passed.
		return DirectCast(str, String).Split(DirectCast(splitChars, Char()))
	End Function

	<MethodImpl(MethodImplOptions.NoInlining)>
	friend shared function DecodeBase64(base64String As Object) As Object
		' Throws FormatException for text that is not valid Base64.
		return Convert.FromBase64String(DirectCast(base64String, String))
	End Function

	<MethodImpl(MethodImplOptions.NoInlining)>
	friend shared sub ImportXmlKey(rsa As Object, keyXml As Object)
		' Loads key parameters from RSA XML key text into the passed algorithm instance, replacing
		' its current key.
		DirectCast(rsa, AsymmetricAlgorithm).FromXmlString(DirectCast(keyXml, String))
	End Sub

	<MethodImpl(MethodImplOptions.NoInlining)>
	friend shared function GetTextLength(keyXml As Object) As Integer
		return DirectCast(keyXml, String).Length
	End Function

	<MethodImpl(MethodImplOptions.NoInlining)>
	friend shared function ExportXmlKey(rsa As Object, includePrivateParameters As Boolean) As Object
		' With includePrivateParameters False, only the public modulus and exponent are written.
		return DirectCast(rsa, AsymmetricAlgorithm).ToXmlString(includePrivateParameters)
	End Function

	<MethodImpl(MethodImplOptions.NoInlining)>
	friend shared sub DisposeObject(disposable As Object)
		DirectCast(disposable, IDisposable).Dispose()
	End Sub

	<MethodImpl(MethodImplOptions.NoInlining)>
	friend shared function TrimText(str As Object) As Object
		return DirectCast(str, String).Trim()
	End Function

	<MethodImpl(MethodImplOptions.NoInlining)>
	friend shared function AreEqual(str1 As Object, str2 As Object) As Boolean
		' The comparison is ordinal and case-sensitive, and two Nothing values compare equal.
		return String.Equals(DirectCast(str1, String), DirectCast(str2, String))
	End Function

	<MethodImpl(MethodImplOptions.NoInlining)>
	friend shared function ConvertToChars(str As Object) As Object
		return DirectCast(str, String).ToCharArray()
	End Function

	<MethodImpl(MethodImplOptions.NoInlining)>
	friend shared function ExtractSubstring(str As Object, startIndex As Integer, length As integer) As Object
		' Throws ArgumentOutOfRangeException when startIndex plus length runs past the end of the
		' string.
		return DirectCast(str, String).Substring(startIndex, length)
	End Function

	<MethodImpl(MethodImplOptions.NoInlining)>
	friend shared function ParseByte(str As Object) As Byte
		' Parses decimal text using the current culture. Nothing gives 0, values outside 0 to 255
		' throw OverflowException, and non-numeric text throws FormatException.
		return Convert.ToByte(DirectCast(str, String))
	End Function

	<MethodImpl(MethodImplOptions.NoInlining)>
	friend shared function EncodeBase64(data As Object) As Object
		return convert.ToBase64String(DirectCast(data, Byte()))
	End Function

	<MethodImpl(MethodImplOptions.NoInlining)>
	friend shared function GetMessage(str As Int32) As Object
		' Message text is looked up by numeric id.
		return Global.Resources2.ResourceLookup.LBWVlwKjXnk(str)
	End Function

	<MethodImpl(MethodImplOptions.NoInlining)>
	friend shared function ConcatStrings(str1 As Object, str2 As Object, str3 As Object) As Object
		' String.Concat treats Nothing arguments as empty strings.
		return string.Concat(DirectCast(str1, String), DirectCast(str2, String), DirectCast(str3, String))
	End Function

	<MethodImpl(MethodImplOptions.NoInlining)>
	friend shared sub WriteText(xmlWriter As Object, str As Object)
		DirectCast(xmlWriter, TextWriter).Write(DirectCast(str, String))
	End Sub

	<MethodImpl(MethodImplOptions.NoInlining)>
	friend shared function OpenFile(filePath As Object, fileMode As FileMode, fileAccess As FileAccess, fileShare As FileShare) As Object
		return File.Open(DirectCast(filePath, String), fileMode, fileAccess, fileShare)
	End Function

	<MethodImpl(MethodImplOptions.NoInlining)>
	friend shared function ReadStream(dataStream As Object, byteData As Object, index As Integer, length As Integer) As Integer
		' Returns the number of bytes actually read, which Stream.Read allows to be fewer than
		' length; 0 means the end of the stream.
		return DirectCast(dataStream, Stream).Read(DirectCast(byteData, Byte()), index, length)
	End Function

	<MethodImpl(MethodImplOptions.NoInlining)>
	friend shared function InvokeVerify(service As Object, ByVal sKey As Object, ByVal pKey As Object) As Boolean
		' Throws InvalidCastException if service is not a CustomRsa or either key is not a Byte
		' array, and VerifySignature turns that into False.
		return DirectCast(service, CustomRsa).VerifySignatureData(DirectCast(sKey, Byte()), DirectCast(pKey, Byte()))
	End Function

End Class
End Class
End Namespace
