Namespace PMT
Partial Friend Class GanttEncryption

    ''' <summary>
    ''' The provider and the CRC-32 table the shared methods use: TripleDES, and the table of the
    ''' reflected polynomial &amp;HEDB88320 that GetCrc32's shift-right loop reads.
    ''' </summary>
    Shared Sub New()
        mProvider = New System.Security.Cryptography.TripleDESCryptoServiceProvider()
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
        crc32Table = table
    End Sub

    ''' <summary>
    ''' EncryptString without a key: it stops with the message its comment gives.
    ''' </summary>
    Friend Shared Sub SetDamage()
        Throw New System.ArgumentNullException("seedBytes", "To encrypt data you should pass a valid key.  Please pass a valid key like Me.Key, not Nothing")
    End Sub

End Class
End Namespace
