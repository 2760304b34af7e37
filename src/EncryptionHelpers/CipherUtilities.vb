Namespace EncryptionHelpers
Partial Friend Class CipherUtilities

    Private Shared CryptoProvider As Object
    Private Shared Crc32Table As Object

    Public Sub New()
        InitializeDependencies()
        InitializeInstance(Me)
    End Sub

#Region " Decrypt Methods "

    ''' <summary>
    ''' Declared as the decrypting counterpart of EncryptToHexString and called by
    ''' VerifyAndDecryptHex with the hex text minus its trailing eight checksum characters, plus the
    ''' optional key.
    ''' </summary>
    Public Shared Function DecryptHexString(ByVal a As Object, Optional ByVal b() As Byte = Nothing) As String
        Return Nothing
    End Function

#End Region

#Region " Encrypt Methods "

    ''' <summary>
    ''' Encrypts a string with the shared provider and returns the Base64 form of the ciphertext
    ''' with each Base64 character written as two hex digits. An empty string, or Nothing (which
    ''' StrComp treats as empty), is returned unchanged before any key or stream is touched. A
    ''' non-String argument fails the DirectCast in CompareStrings with InvalidCastException.
    ''' </summary>
    Public Shared Function EncryptToHexString(ByVal a As Object, Optional ByVal b() As Byte = Nothing) As String
        Dim s As String
        Dim base64String As String

        If CompareStrings(a, String.Empty, False) = 0 Then : Return DirectCast(a, String) : End If

        Dim memStream As IO.MemoryStream = Nothing

        'Set up the key of the encryption object
        If b Is Nothing Then
            Prepare()
        Else
            ' SetKey casts the provider to TripleDES, so b must be a valid TripleDES key length,
            ' such as the 16 bytes from GenerateRandomKey; otherwise the Key setter throws.
            SetKey(CryptoProvider, b)
        End If

        Dim encryptor As Security.Cryptography.ICryptoTransform = DirectCast(CreateTransform(CryptoProvider), Security.Cryptography.ICryptoTransform)

        Try
            memStream = New IO.MemoryStream
            Dim cryptoStream As Security.Cryptography.CryptoStream = Nothing

            Try
                'Create a new cryptostream, intializing it with the memory stream, the encryptor and mode of encrypt.
                cryptoStream = New Security.Cryptography.CryptoStream(memStream, encryptor, Security.Cryptography.CryptoStreamMode.Write)

                Dim streamWriter As IO.StreamWriter = Nothing

                Try
                    'Encrypt the text
                    streamWriter = New IO.StreamWriter(cryptoStream)

                    ' The StreamWriter uses its default UTF-8 encoding, so the plaintext bytes
                    ' that get encrypted are UTF-8.
                    WriteString(streamWriter, a)

                    ' Flushing the writer first pushes its buffered characters into the crypto
                    ' stream. Without this, FlushFinalBlock would pad and close the data before
                    ' the text reached it.
                    FlushWriter(streamWriter)

                    'Flush all information out of the overbuffered cryptostream
                    FlushCryptoStream(cryptoStream)

                    'Make sure position is the beginning of stream
                    SetPosition(memStream, 0)

                    'Read buffer from memstream
                    Dim data() As Byte
                    ReDim data(CInt(GetLength(memStream)))

                    'Read memstream into the data array
                    ReadBytes(memStream, data, 0, CInt(GetLength(memStream)))

                    'Convert the encrypted bytes to Base64
                    base64String = CStr(ToBase64String(data, 0, data.Length))

                    s = ""
                    'Write every character as two hex digits
                    For i As Integer = 0 To GetStringLength(base64String) - 1
                        ' Hex returns uppercase with no leading zero, so PadLeft restores two
                        ' digits. For example, Base64 'A' is 65, Hex gives "41", and 'a' is 97,
                        ' giving "61". Base64 length is a multiple of 4, so the output length is a
                        ' multiple of 8.
                        s = CStr(ConcatStrings(s, PadLeftWith(ToHex(CharToByte(GetCharAt(base64String, i))), 2, "0"c)))
                    Next i
                    'Return the encrypted string
                    Return s
                Finally
                    CloseWriter(streamWriter)
                End Try
            Finally
                CloseStream(cryptoStream)
            End Try
        Finally
            CloseStream(memStream)
        End Try
    End Function

#End Region

#Region " CRC Method "

    ''' <summary>CRC Funktion: Prüfsumme aus einer Zeichenkette erzeugen.
    ''' </summary>
    ''' <param name="a">Zeichenkette</param>
    ''' <returns>CRC-32 Prüfsumme.</returns>
    Public Shared Function Crc32OfString(a As Object) As Integer

        Dim CRC32Data() As Byte = DirectCast(GetEncodedBytes(New System.Text.ASCIIEncoding(), a), Byte())
        Return Crc32Checksum(CRC32Data)
    End Function

    ''' <summary>
    ''' CRC-32-Prüfsumme für ein Bytefeld berechnen.
    ''' </summary>
    Public Shared Function Crc32Checksum(ByRef D() As Byte) As Integer
        ' Table-driven reflected CRC-32: the register starts at all ones, one table lookup is made
        ' per byte, and the result is inverted. An empty array skips the loop and returns Not -1 =
        ' 0.
        Dim i, w, y, x As Integer

        w = -1
        x = D.Length - 1

        For y = 0 To x
            ' The low byte of the register XOR the data byte is always 0 to 255, so Crc32Table,
            ' cast to Integer(), must hold at least 256 entries.
            i = (w And &HFF) Xor D(y)
            ' This is a logical right shift by 8 on a signed Integer. Clearing the low byte makes
            ' the division exact, and the mask removes the sign bits the division keeps. For w =
            ' -1: -256 \ 256 = -1, and -1 And &HFFFFFF = &HFFFFFF.
            w = (w And &HFFFFFF00) \ &H100 And &HFFFFFF
            w = w Xor DirectCast(Crc32Table, Integer())(i)
        Next

        Return Not w
    End Function

#End Region

#Region " DecryptArg Method "

    ''' <summary>
    ''' Appends an eight-character checksum of the ASCII plaintext to its hex ciphertext, then
    ''' splits the result into groups of eight characters joined by b. VerifyAndDecryptHex undoes
    ''' this by removing b and checking the trailing eight characters.
    ''' </summary>
    Public Shared Function EncryptAndGroupHex(ByVal a As Object, Optional ByVal b As String = ("-"), Optional ByVal e() As Byte = Nothing) As String
        Dim i() As Byte
        Dim txt, BinHash, HashText As String
        Dim DezHash, DezWert As Integer
        i = DirectCast(GetEncodedBytes(New System.Text.ASCIIEncoding(), a), Byte())
        ' Math.Abs throws OverflowException if the checksum is Integer.MinValue.
        DezHash = AbsoluteValue(Crc32Checksum(i))
        HashText = CStr(PadLeftWith(DezHash.ToString(CStr(LookupString(57636))), 8, "0"c))
        txt = CStr(ConcatStrings(EncryptToHexString(a, e), HashText))
        BinHash = ""
        ' Gives the index of the last eight-character group. For a 72-character txt, 72/8 - 1 = 8,
        ' so groups 0 to 8 are emitted. Each Substring needs a full eight characters, which holds
        ' when the formatted checksum is exactly eight characters, because the hex part is already
        ' a multiple of 8.
        DezHash = CInt(RoundValue(GetStringLength(txt) / 8 - 1))
        DezWert = 0
        While (DezWert <= DezHash)
            ' The separator is skipped before the first group, so b appears only between groups.
            ' AddObjects concatenates the late-bound strings.
            BinHash = CStr(ToStringValue(AddObjects(BinHash, AddObjects(SelectValue(DezWert = 0, "", b), GetSubstring(txt, (DezWert * 8), 8)))))
            DezWert = (DezWert + 1)
        End While
        Return BinHash
    End Function

    Public Shared Function VerifyAndDecryptHex(ByVal a As Object, Optional ByVal b As String = ("-"), Optional ByVal e() As Byte = Nothing) As String
        Dim i() As Byte
        Dim txt, LastHash, Rest As String
        Dim DezHash As Integer
        txt = CStr(ReplaceText(a, b, ""))
        ' The last eight characters are taken as the checksum. Input shorter than eight
        ' characters, after the separators are removed, makes Substring throw
        ' ArgumentOutOfRangeException.
        LastHash = CStr(SkipChars(txt, (GetStringLength(txt) - 8)))
        Rest = DecryptHexString(GetSubstring(txt, 0, (GetStringLength(txt) - 8)), e)
        i = DirectCast(GetEncodedBytes(New System.Text.ASCIIEncoding(), Rest), Byte())
        ' The checksum is recomputed over the decrypted text, so a match ties the trailer to the
        ' plaintext that EncryptAndGroupHex checked.
        DezHash = AbsoluteValue(Crc32Checksum(i))
        ' A match falls through and returns the decrypted text. Any mismatch throws.
        If CompareStrings(PadLeftWith(DezHash.ToString(CStr(LookupString(57636))), 8, "0"c), LastHash, False) = 0 Then
        Else
            Throw New System.Exception(CStr(LookupString(252222)))
        End If
        Return Rest
    End Function

    ''' <summary>
    ''' Builds a 16-byte key from the input string alone, so equal strings always give equal keys.
    ''' </summary>
    Friend Shared Function GenerateRandomKey(ByVal a As Object) As Byte()
        Dim i() As Byte
        ReDim i(15)
        ' Rnd with a negative argument resets the generator, so Randomize with the same seed then
        ' repeats the same sequence.
        NextRandom(-1)
        SeedRandom(GetCrc32Of(a))
        For X As Integer = 0 To 15
            ' Rnd lies in [0, 1), so 255 times it rounds to 0 through 255 and CByte cannot
            ' overflow.
            i(X) = CByte(RoundValue(255.0F * NextRandomValue()))
        Next
        Return i
    End Function

#End Region

#Region " Sonstige "

    Friend Shared Sub InitializeDependencies()

        Bootstrap.Bootstrapper.WarmUp()

    End Sub

    Friend Shared Function IsEnabled() As Boolean
        Return True
    End Function

    Friend Shared Function IsDisabled() As Boolean
        Return False
    End Function

    Friend Shared Sub InitializeArrayFromField(ByVal a As Object, ByVal b As System.RuntimeFieldHandle)
        System.Runtime.CompilerServices.RuntimeHelpers.InitializeArray(DirectCast(a, System.Array), b)
    End Sub

    Friend Shared Sub SetKey(ByVal a As Object, ByVal b As Object)
        ' The provider must be a TripleDES instance for this cast to succeed.
        DirectCast(a, System.Security.Cryptography.TripleDES).Key = DirectCast(b, System.Byte())
    End Sub

    Friend Shared Sub SetIV(ByVal a As Object, ByVal b As Object)
        DirectCast(a, System.Security.Cryptography.SymmetricAlgorithm).IV = DirectCast(b, System.Byte())
    End Sub

    Friend Shared Function CompareStrings(ByVal a As Object, ByVal b As Object, ByVal e As Boolean) As Integer
        ' True selects CompareMethod.Text, which ignores case; False selects a binary, ordinal
        ' comparison. Both arguments must be String or Nothing.
        Return StrComp(DirectCast(a, System.String), DirectCast(b, System.String), If(e, CompareMethod.Text, CompareMethod.Binary))
    End Function

    Friend Shared Sub Prepare()
        ApplyDefaultKey()
    End Sub

    Friend Shared Function CreateTransform(ByVal a As Object) As Object
        Return DirectCast(a, System.Security.Cryptography.SymmetricAlgorithm).CreateEncryptor
    End Function

    Friend Shared Sub WriteString(ByVal a As Object, ByVal b As Object)
        DirectCast(a, System.IO.StreamWriter).Write(DirectCast(b, System.String))
    End Sub

    Friend Shared Sub FlushWriter(ByVal a As Object)
        DirectCast(a, System.IO.StreamWriter).Flush()
    End Sub

    Friend Shared Sub FlushCryptoStream(ByVal a As Object)
        DirectCast(a, System.Security.Cryptography.CryptoStream).FlushFinalBlock()
    End Sub

    Friend Shared Sub SetPosition(ByVal a As Object, ByVal b As Long)
        DirectCast(a, System.IO.MemoryStream).Position = b
    End Sub

    Friend Shared Function GetLength(ByVal a As Object) As Long
        Return DirectCast(a, System.IO.MemoryStream).Length
    End Function

    Friend Shared Function ReadBytes(ByVal a As Object, ByVal b As Object, ByVal e As Integer, ByVal g As Integer) As Integer
        Return DirectCast(a, System.IO.MemoryStream).Read(DirectCast(b, System.Byte()), e, g)
    End Function

    Friend Shared Function ToBase64String(ByVal a As Object, ByVal b As Integer, ByVal e As Integer) As Object
        Return System.Convert.ToBase64String(DirectCast(a, System.Byte()), b, e)
    End Function

    Friend Shared Function GetStringLength(ByVal a As Object) As Integer
        Return DirectCast(a, System.String).Length
    End Function

    Friend Shared Function GetCharAt(ByVal a As Object, ByVal b As Integer) As Char
        Return DirectCast(a, System.String).Chars(b)
    End Function

    Friend Shared Function CharToByte(ByVal a As Char) As Byte
        ' Convert.ToByte throws for characters above 255. Base64 characters are all ASCII, so
        ' EncryptToHexString stays within range.
        Return System.Convert.ToByte(a)
    End Function

    Friend Shared Function ToHex(ByVal a As Byte) As Object
        Return Hex(a)
    End Function

    Friend Shared Function PadLeftWith(ByVal a As Object, ByVal b As Integer, ByVal e As Char) As Object
        Return DirectCast(a, System.String).PadLeft(b, e)
    End Function

    Friend Shared Function ConcatStrings(ByVal a As Object, ByVal b As Object) As Object
        Return String.Concat(DirectCast(a, System.String), DirectCast(b, System.String))
    End Function

    Friend Shared Sub CloseWriter(ByVal a As Object)
        DirectCast(a, System.IO.StreamWriter).Close()
    End Sub

    Friend Shared Sub CloseStream(ByVal a As Object)
        DirectCast(a, System.IO.Stream).Close()
    End Sub

    Friend Shared Function GetEncodedBytes(ByVal a As Object, ByVal b As Object) As Object
        Return DirectCast(a, System.Text.Encoding).GetBytes(DirectCast(b, System.String))
    End Function

    Friend Shared Function AbsoluteValue(ByVal a As Integer) As Integer
        Return System.Math.Abs(a)
    End Function

    Friend Shared Function LookupString(ByVal a As Integer) As Object
        Return Resources2.ResourceLookup.LBWVlwKjXnk(a)
    End Function

    Friend Shared Function RoundValue(ByVal a As Double) As Double
        ' Math.Round rounds halves to even, so 2.5 becomes 2. This matters for the group count in
        ' EncryptAndGroupHex and for key bytes in GenerateRandomKey.
        Return System.Math.Round(a)
    End Function

    Friend Shared Function SelectValue(ByVal a As Boolean, ByVal b As Object, ByVal e As Object) As Object
        ' IIf evaluates both b and e before choosing one.
        Return IIf(a, b, e)
    End Function

    Friend Shared Function GetSubstring(ByVal a As Object, ByVal b As Integer, ByVal e As Integer) As Object
        Return DirectCast(a, System.String).Substring(b, e)
    End Function

    Friend Shared Function AddObjects(ByVal a As Object, ByVal b As Object) As Object
        ' This is late-bound addition. Two String operands are concatenated, and Nothing counts as
        ' an empty string.
        Return a + b
    End Function

    Friend Shared Function ToStringValue(ByVal a As Object) As Object
        Return CStr(a)
    End Function

    Friend Shared Function ReplaceText(ByVal a As Object, ByVal b As Object, ByVal e As Object) As Object
        Return DirectCast(a, System.String).Replace(DirectCast(b, System.String), DirectCast(e, System.String))
    End Function

    Friend Shared Function SkipChars(ByVal a As Object, ByVal b As Integer) As Object
        Return DirectCast(a, System.String).Substring(b)
    End Function

    Friend Shared Function NextRandom(ByVal a As Single) As Single
        Return Rnd(a)
    End Function

    Friend Shared Function GetCrc32Of(ByVal a As Object) As Integer
        Return Crc32OfString(a)
    End Function

    Friend Shared Sub SeedRandom(ByVal a As Double)
        Randomize(a)
    End Sub

    Friend Shared Function NextRandomValue() As Single
        Return Rnd()
    End Function

#End Region

End Class
End Namespace
