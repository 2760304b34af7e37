Namespace EncryptionHelpers
Partial Friend Class CipherUtilities

    ' The shared provider and CRC table are ready before any shared method runs (the callers use
    ' the shared methods without making an instance).
    Shared Sub New()
        InitializeInstance(Nothing)
    End Sub

    ''' <summary>Creates the TripleDES provider and the CRC-32 table (reflected polynomial
    ''' &amp;HEDB88320, as Crc32Checksum's shift-right loop reads it) once.</summary>
    Friend Shared Sub InitializeInstance(ByVal a As Object)
        If CryptoProvider Is Nothing Then
            CryptoProvider = New System.Security.Cryptography.TripleDESCryptoServiceProvider()
        End If
        If Crc32Table Is Nothing Then
            Dim table(255) As Integer
            For n As Integer = 0 To 255
                Dim c As UInteger = CUInt(n)
                For k As Integer = 0 To 7
                    If (c And 1UI) <> 0UI Then
                        c = &HEDB88320UI Xor (c >> 1)
                    Else
                        c = c >> 1
                    End If
                Next
                table(n) = BitConverter.ToInt32(BitConverter.GetBytes(c), 0)
            Next
            Crc32Table = table
        End If
    End Sub

    ''' <summary>The default key is not in the tree: the provider keeps the key it was made with.</summary>
    Friend Shared Sub ApplyDefaultKey()
        InitializeInstance(Nothing)
    End Sub

End Class
End Namespace
