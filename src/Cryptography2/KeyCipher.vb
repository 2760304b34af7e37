Imports System.IO
Imports System.Security.Cryptography

Namespace Cryptography2
    ''' <summary>
    ''' Reads and checks the licence key. A key is valid only when it carries the maker's RSA
    ''' signature over this machine's hardware id; the maker's public key is an entry of the hidden
    ''' string pool, so no key verifies where the pool is not present.
    ''' </summary>
    Friend NotInheritable Class KeyCipher
        Private Const PublicKeyEntry As Integer = 315768

        Friend Shared ReadOnly Property KeyFile As String
            Get
                Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "PMT", "license.key")
            End Get
        End Property

        ''' <summary>
        ''' The stored key, or Nothing when no key file exists.
        ''' </summary>
        Friend Shared Function ReadKey() As Object
            If Not File.Exists(KeyFile) Then Return Nothing
            Return File.ReadAllText(KeyFile).Trim()
        End Function

        Friend Shared Function CompareKeys(ByVal a As Object, ByVal b As Object) As Boolean
            If a Is Nothing OrElse b Is Nothing Then Return False
            Return String.Equals(CStr(a), CStr(b), StringComparison.Ordinal)
        End Function

        Friend Shared Function IsValid(ByVal key As Object) As Boolean
            If key Is Nothing OrElse CStr(key) = "" Then Return False
            Try
                Using rsa As New RSACryptoServiceProvider()
                    rsa.FromXmlString(CStr(Resources2.ResourceLookup.GetString(PublicKeyEntry)))
                    Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(CStr(Licensing2.LicenseManager.GetHardwareId()))
                    Return rsa.VerifyData(data, "SHA256", Convert.FromBase64String(CStr(key)))
                End Using
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Keeps the licence file's bytes when they carry a valid key.
        ''' </summary>
        Friend Sub Decrypt(ByVal data As Byte())
            Dim key As String = System.Text.Encoding.UTF8.GetString(data).Trim()
            If IsValid(key) Then
                Licensing2.LicenseManager.SetLicenseKeyBytes(data)
            End If
        End Sub
    End Class
End Namespace
