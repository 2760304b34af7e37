' Carries four registration values in and out of the form: callers set the properties before
' showing it, Load copies them into the text boxes, and clicking cmdOK writes the trimmed box
' contents back.
Namespace PMT
Public Class RegistrationForm 

    ''' <summary>
    ''' Only the property setters and the cmdOK handler write these fields.
    ''' </summary>
    Private _lic As String
    Private _licName As String
    Private _licEmail As String
    Private _licCompany As String


    Public Property LicenseKey As String
        Get
            Return _lic
        End Get
        Set(value As String)
            _lic = value
        End Set
    End Property
    Public Property LicenseName As String
        Get
            Return _licName
        End Get
        Set(value As String)
            _licName = value
        End Set
    End Property
    Public Property LicenseEmail As String
        Get
            Return _licEmail
        End Get
        Set(value As String)
            _licEmail = value
        End Set
    End Property
    Public Property LicenseCompany As String
        Get
            Return _licCompany
        End Get
        Set(value As String)
            _licCompany = value
        End Set
    End Property

    ' assign values on close so the form can be cancelled
    Private Sub RegistrationForm_Close(a As Object, b As EventArgs) Handles cmdOK.Click
        ' Trim drops surrounding spaces, so " AB-12 " is stored as "AB-12", and a blank box stores
        ' an empty string.
        _lic = txtLicenseKey.Text.Trim
        _licName = txtLicenseName.Text.Trim
        _licEmail = txtLicenseEmail.Text.Trim
        _licCompany = txtLicenseCompany.Text.Trim
    End Sub

    Private Sub txtLicenseEmail_TextChanged(ByVal a As Object, ByVal b As EventArgs) Handles txtLicenseEmail.TextChanged

    End Sub

    Private Sub RegistrationForm_Load(a As Object, b As EventArgs) Handles MyBase.Load
        ' A field still Nothing shows as an empty box.
        txtLicenseKey.Text = _lic
        txtLicenseName.Text = _licName
        txtLicenseEmail.Text = _licEmail
        txtLicenseCompany.Text = _licCompany
    End Sub

End Class
End Namespace
