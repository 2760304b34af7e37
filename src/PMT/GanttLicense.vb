' Reads, checks and stores a license for a component, kept as four string values (key, name,
' company, email) under one registry subkey of the current user. LoadLicenseInformation reads the
' values, decrypts the key with a key built from name, email and company, and passes the result to
' setLicenseDate, which turns it into the date used for the expiry check. At design time the
' four-argument constructor loads the stored license, shows RegistrationForm when no key is
' stored, saves what the user enters, and throws when the key is still empty or fails to decrypt.
' At run time it only sets the key to empty.
Imports System.ComponentModel
Imports Microsoft.Win32
Imports EncryptionHelpers

Namespace PMT
Public Class GanttLicense
    Inherits License

    Dim m_key As String
    Dim m_name As String
    Dim m_company As String
    Dim m_email As String
    ''' <summary>
    ''' Set only through setLicenseDate, so it keeps its default value until a stored key is loaded.
    ''' </summary>
    Dim m_licenseDate As DateTime

    ''' <summary>
    ''' Joins the first seven characters as groups of two, two and three, with a dot between them
    ''' and "20" before the last group, then parses that with the current culture; text shorter than
    ''' seven characters or not parsable falls to the catch.
    ''' </summary>
    Private Sub setLicenseDate(licenseCode As String)
        Try
            m_licenseDate = Convert.ToDateTime(licenseCode.Substring(0, 2) + "." + licenseCode.Substring(2, 2) + ".20" + licenseCode.Substring(4, 3))
        Catch
            ' Puts the date a day before now, so the expiry check that follows treats it as
            ' already passed.
            m_licenseDate = Now.AddDays(-1)
        End Try
    End Sub

    ''' <summary>
    ''' A key that fails decryption or has expired keeps its values in the ByRef arguments and only
    ''' shows a message when verbose; any registry error clears all four.
    ''' </summary>
    Public Sub LoadLicenseInformation(ByRef pLicenseKey As String, ByRef pLicenseName As String, ByRef pLicenseCompany As String, ByRef pLicenseEmail As String, Optional ByVal verbose As Boolean = True)
        Try

            'claim teh Software Key from the registry
            pLicenseKey = CStr(Registry.CurrentUser.OpenSubKey("Software\FenraVo\PMT").GetValue("Reg_PMT_Version_KeyNr_ID_Key", ""))
            ' Each read reopens the subkey; a missing value reads as an empty string.
            pLicenseName = CStr(Registry.CurrentUser.OpenSubKey("Software\FenraVo\PMT").GetValue("Reg_PMT_Version_KeyNr_Name", ""))
            pLicenseCompany = CStr(Registry.CurrentUser.OpenSubKey("Software\FenraVo\PMT").GetValue("Reg_PMT_Version_KeyNr_Company", ""))
            pLicenseEmail = CStr(Registry.CurrentUser.OpenSubKey("Software\FenraVo\PMT").GetValue("Reg_PMT_Version_KeyNr_Email", ""))
            If pLicenseKey.Length > 0 Then
                Try
                    ' The name, email and company are joined in that order, the same order as in
                    ' the constructor, so editing any of them makes a stored key undecryptable.
                    setLicenseDate(CipherUtilities.VerifyAndDecryptHex(pLicenseKey, "<license-secret>", CipherUtilities.GenerateRandomKey(pLicenseName & pLicenseEmail & pLicenseCompany)))
                    'following just to verify that no one is operating with old licenses
                    If Now > m_licenseDate.AddDays(1) Then
                        ' One day of grace: a license dated the 10th at midnight passes until
                        ' midnight of the 11th.
                        Throw New Exception("Invalid license! Your license expired on " + m_licenseDate.ToString)
                    End If
                Catch ex As Exception
                    If verbose = True Then
                        If ex.Message.Length > 0 Then
                            MsgBox(ex.Message, vbInformation)
                        Else
                            MsgBox("Invalid license! Please check your key or contact your supplier!", vbInformation)
                        End If
                    End If
                End Try
            End If
        Catch
            'when loading reset to not licensed
            pLicenseKey = ""
            pLicenseName = ""
            pLicenseCompany = ""
            pLicenseEmail = ""
        End Try
    End Sub

    ''' <summary>
    ''' CreateSubKey opens or creates the subkey, and the values are written under the same names
    ''' LoadLicenseInformation reads.
    ''' </summary>
    Public Sub SaveLicenseInformation(ByRef pLicenseKey As String, ByRef pLicenseName As String, ByRef pLicenseCompany As String, ByRef pLicenseEmail As String)
        Registry.CurrentUser.CreateSubKey("Software\FenraVo\PMT").SetValue("Reg_PMT_Version_KeyNr_ID_Key", pLicenseKey)
        Registry.CurrentUser.CreateSubKey("Software\FenraVo\PMT").SetValue("Reg_PMT_Version_KeyNr_Name", pLicenseName)
        Registry.CurrentUser.CreateSubKey("Software\FenraVo\PMT").SetValue("Reg_PMT_Version_KeyNr_Company", pLicenseCompany)
        Registry.CurrentUser.CreateSubKey("Software\FenraVo\PMT").SetValue("Reg_PMT_Version_KeyNr_Email", pLicenseEmail)
    End Sub

    Public Sub New()

    End Sub

    Public Sub New(ByVal context As LicenseContext, ByVal type As System.Type, ByVal instance As Object)
        'this code will be executed, when the usercontrol from this namespace will be instantiated
        If context.UsageMode = LicenseUsageMode.Designtime Then
            m_key = ""
            LoadLicenseInformation(m_key, m_name, m_company, m_email, True)
            ' No stored key, or a registry error, which also leaves the key empty.
            If m_key.Length = 0 Then
                'if instantiated in designmode (visual studio) without a stored license then prompt the registration dialog
                Try
                    Dim form As New RegistrationForm
                    form.LicenseKey = m_key
                    form.LicenseName = m_name
                    form.LicenseCompany = m_company
                    form.LicenseEmail = m_email
                    If form.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        'when result is ok then save the values from the dlg input controls in the form.
                        m_key = form.LicenseKey
                        m_name = form.LicenseName
                        m_company = form.LicenseCompany
                        m_email = form.LicenseEmail
                        ' The key is saved without checking it; it is checked below.
                        SaveLicenseInformation(m_key, m_name, m_company, m_email)
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, vbCritical, "Error registering product")
                    ' The user sees the original message; the thrown exception carries only the
                    ' general text.
                    Throw New Exception("Error registering product")
                End Try
            End If
            ' Reached when the dialog is cancelled or returns an empty key.
            If m_key.Length = 0 Then
                Throw New Exception("Product is not registered!")
            End If
            Try
                ' The decrypted result is dropped; only whether decryption succeeds decides this
                ' check.
                CipherUtilities.VerifyAndDecryptHex(m_key, "<license-secret>", CipherUtilities.GenerateRandomKey(m_name & m_email & m_company))
            Catch ex As Exception
                Throw New Exception("Invalid license key!")
            End Try
        Else
            m_key = ""
        End If
    End Sub

    Public Overrides Sub Dispose()

    End Sub

    ''' <summary>
    ''' Declared without a type, so it returns the date as an Object.
    ''' </summary>
    Public ReadOnly Property ExpiryDate
        Get
            Return m_licenseDate
        End Get
    End Property

    Public Overrides ReadOnly Property LicenseKey As String
        Get
            Return m_key
        End Get
    End Property
End Class

End Namespace
