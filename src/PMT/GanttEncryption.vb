Option Explicit Off
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace PMT
Partial Friend Class GanttEncryption

#Region "Enctyption & Descryption Methods"
    ''' <summary>
    ''' Shared by every call: EncryptString assigns the key to this one TripleDES instance before
    ''' encrypting, so when no seed is passed the key set by an earlier call stays in use.
    ''' </summary>
    Shared mProvider As TripleDES
    ''' <summary>
    ''' GetCrc32 indexes this table with a value from 0 to 255, so it must hold at least 256 entries
    ''' before any checksum is taken.
    ''' </summary>
    Shared crc32Table As Integer()

    ''' <summary>
    ''' The text is encrypted with TripleDES and Base64-encoded, and then each Base64 character is
    ''' written as two hex digits. For example, "QQ==" becomes "51513D3D". The result is always
    ''' twice the Base64 length, and so a multiple of 8 characters, which ProtectString relies on
    ''' when it splits the output into groups.
    ''' </summary>
    Public Shared Function EncryptString(ByVal AString As Object, Optional seedBytes As Byte() = Nothing) As String
        Dim encryptor As ICryptoTransform

        ' In VB, Nothing also compares equal to String.Empty, so both inputs are returned
        ' unchanged without being encrypted.
        If CStr(AString) = String.Empty Then
            Return CType(AString, String)
        End If

        Dim plainBytes As Byte()

        ' Utility functions to read
        ' from any source.
        Dim memStream As MemoryStream
        memStream = Nothing

        'Check that a key was provided
        If seedBytes Is Nothing Then
            ' "To encrypt data you should pass a valid key.  Please pass a valid key like Me.Key, not Nothing"
            SetDamage()
        Else
            ' TripleDES accepts only 16- or 24-byte keys; CreateSeed produces 16.
            mProvider.Key = seedBytes
        End If

        ' Creates a symmetric encryptor object
        encryptor = mProvider.CreateEncryptor()

        Try
            ' Dynamic memory buffer that grows
            ' to fit whatever is written.
            memStream = New MemoryStream
            Dim encStream As CryptoStream = Nothing
            Try
                ' Chains the output of the encryptor
                ' to a memory stream to store it.
                encStream = New CryptoStream(memStream, encryptor, CryptoStreamMode.Write)
                Dim streamWriter As StreamWriter = Nothing
                Try
                    ' Used to write the text to encrypt.
                    streamWriter = New StreamWriter(encStream)
                    ' Writes the text to encrypt.
                    streamWriter.Write(CStr(AString))
                    streamWriter.Flush()

                    ' This writes the final padded block; without it the last partial block would
                    ' never reach memStream.
                    encStream.FlushFinalBlock()
                    memStream.Position = 0
                    ' ReDim takes an upper bound, so the array has Length + 1 elements; the last
                    ' one stays zero and is still Base64-encoded.
                    ReDim plainBytes(CInt(memStream.Length))
                    memStream.Read(plainBytes, 0, CInt(memStream.Length))
                    ' Encoding to display bytes as a string.
                    Dim encData As String = Convert.ToBase64String(plainBytes, 0, plainBytes.Length)
                    Dim result As String = ""
                    Dim i As Integer
                    Dim l As Integer
                    l = encData.Length - 1

                    For i = 0 To l
                        ' Convert.ToByte(Char) gives the character code, so "Q" becomes 81, which
                        ' is 51 in hex.
                        result = result & Hex(Convert.ToByte(encData.Chars(i))).PadLeft(2, "0"c)
                    Next
                    Return result
                Finally
                    streamWriter.Close()
                End Try
            Finally
                encStream.Close()
            End Try
        Finally
            memStream.Close()
        End Try

    End Function

    Public Shared Function DecryptString(ByVal AString As Object, Optional seedBytes As Byte() = Nothing) As String
        Return Nothing
    End Function

    Public Shared Function GetCrc32(ByVal thisString As Object) As Integer
        Return GetCrc32(New ASCIIEncoding().GetBytes(CStr(thisString)))
    End Function

    ''' <summary>
    ''' This is table-driven CRC-32. The register starts with all bits set, each byte is folded in
    ''' through the table, and the result is inverted at the end.
    ''' </summary>
    Public Shared Function GetCrc32(ByRef buffer() As Byte) As Integer
        Dim l_room As Integer
        Dim l_lookup As Integer
        Dim dwCrc32 As Integer
        Dim i As Integer

        l_room = &HFFFFFFFF
        For i = 0 To buffer.Length - 1
            ' Only the low byte of the register is XORed with the input byte, so the index stays
            ' between 0 and 255.
            l_lookup = (l_room And &HFF) Xor buffer(i)
            ' This emulates an unsigned right shift by 8. For a register of -1: And &HFFFFFF00
            ' gives -256, \ 256 gives -1, and And &HFFFFFF gives &HFFFFFF, which clears the copied
            ' sign bits.
            l_room = ((l_room And &HFFFFFF00) \ 256) And &HFFFFFF
            l_room = l_room Xor crc32Table(l_lookup)
        Next i

        dwCrc32 = Not l_room
        Return dwCrc32
    End Function

    Public Shared Function ProtectString(ByVal plainText As Object, Optional seperator As String = "-", Optional seedBytes As Byte() = Nothing) As String
        Dim plainTextBytes() As Byte = New ASCIIEncoding().GetBytes(CStr(plainText))

        Dim resultString As String
        Dim encryptedText As String
        Dim plainCheckSum As Integer
        Dim bytesSection As Integer

        ' Math.Abs throws OverflowException if the CRC equals Integer.MinValue.
        plainCheckSum = Math.Abs(GetCrc32(plainTextBytes))

        Dim checkSumHex As String = plainCheckSum.ToString("X8").PadLeft(8, "0"c)

        encryptedText = EncryptString(plainText, seedBytes) & checkSumHex

        resultString = ""
        ' The encrypted hex and the 8-digit checksum are both multiples of 8, so the division is
        ' exact. For example, 32 + 8 = 40 characters gives groups 0 to 4, which are five
        ' 8-character blocks joined by the separator.
        For bytesSection = 0 To CInt(encryptedText.Length / 8 - 1)
            resultString += IIf(bytesSection = 0, "", seperator) + encryptedText.Substring(bytesSection * 8, 8)
        Next

        Return resultString

    End Function

    Public Shared Function UnprotectString(ByVal protectedText As Object, Optional seperator As String = "-", Optional seedBytes As Byte() = Nothing) As String
        Dim encryptedText As String
        Dim plainText As String
        Dim plainTextBytes() As Byte
        Dim checkSumCal As Integer
        Dim checkSumActual As String

        encryptedText = CStr(protectedText).Replace(seperator, "")

        ' The last 8 characters are the checksum that ProtectString appended after encryption.
        checkSumActual = encryptedText.Substring(encryptedText.Length - 8)

        plainText = DecryptString(encryptedText.Substring(0, encryptedText.Length - 8), seedBytes)

        plainTextBytes = New ASCIIEncoding().GetBytes(plainText)

        checkSumCal = Math.Abs(GetCrc32(plainTextBytes))

        ' A checksum mismatch is reported as a wrong password, because a different seed yields
        ' different plain text.
        If checkSumCal.ToString("X8").PadLeft(8, "0"c) <> checkSumActual Then
            Throw New Exception("Invalid Password")
        End If
        Return plainText

    End Function

    ''' <summary>
    ''' Rnd(-1) followed by Randomize with the string's CRC makes the same string always produce the
    ''' same 16 key bytes.
    ''' </summary>
    Friend Shared Function CreateSeed(ByVal seedString As Object) As Byte()
        Dim bytesSeed() As Byte
        Dim i As Integer

        ReDim bytesSeed(15)
        ' Reset the random sequence
        Rnd(-1)
        ' Seed it from the checksum of the string so the result is repeatable
        Randomize(GetCrc32(seedString))
        For i = 0 To 15
            ' Rnd returns a value in [0, 1), and CByte rounds the product to the nearest integer,
            ' so each byte falls between 0 and 255.
            bytesSeed(i) = CByte(255 * Rnd())
        Next i
        Return bytesSeed

    End Function
#End Region

End Class


End Namespace
