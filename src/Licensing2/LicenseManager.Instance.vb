Namespace Licensing2
    Partial Friend Class LicenseManager
        Private Shared instance As LicenseManager

        ''' <summary>
        ''' Keeps the instance that was made last.
        ''' </summary>
        Friend Shared Sub AttachInstance(ByVal value As LicenseManager)
            instance = value
        End Sub
    End Class
End Namespace
