' Holds process-wide licensing state in shared fields and exposes each through a getter and setter
' pair, next to thin wrappers that pass key reading, comparison, validation and decryption to
' Cryptography2.KeyCipher. The shared constructor calls RefreshState, and so
' Bootstrap.Bootstrapper.WarmUp, before it seeds the fields, so the first use of any member
' triggers that warm-up. Initialize later resets most fields to the starting values the shared
' constructor gave them. ReadFile loads a whole file into a byte array and passes it through
' ApplyDecryption to DecryptLicense. Many fields and parameters are typed Object and cast where
' they are used, so a value of the wrong runtime type fails with InvalidCastException at that
' cast, not where it was stored.
Imports System.IO

Namespace Licensing2
    Partial Friend Class LicenseManager

        ''' <summary>
        ''' The six status flags start False in both the shared constructor and Initialize.
        ''' </summary>
        Private Shared registered As Boolean
        Private Shared licensed As Boolean
        Private Shared expired As Boolean
        Private Shared validated As Boolean
        Private Shared tampered As Boolean
        Private Shared activated As Boolean
        ''' <summary>
        ''' failureCount and retryCount start at 0, while attempts and stage start at 1, so code
        ''' reading these counters should not assume they all begin at zero.
        ''' </summary>
        Private Shared failureCount As Integer
        Private Shared retryCount As Integer
        ''' <summary>
        ''' hardwareId and confirmationCode begin with whatever FetchLicenseData returns. Their
        ''' getters cast to String, so storing a value of another type through a setter makes the
        ''' matching getter throw.
        ''' </summary>
        Private Shared hardwareId As Object
        Private Shared confirmationCode As Object
        Private Shared stage As Integer
        Private Shared usageCount As Integer
        Private Shared attempts As Integer
        Private Shared currentLicense As Licensing.TrialLimit
        Private Shared installDate As DateTime
        ''' <summary>
        ''' GetEntries casts this back to SortedList. Because SetEntries accepts any Object, storing
        ''' something else makes GetEntries throw.
        ''' </summary>
        Private Shared entries As Object
        Private Shared licenseKeyBytes As Object
        Private Shared eventStore1 As Object
        Private Shared eventStore2 As Object
        Private Shared eventStore3 As Object
        Private Shared eventStore4 As Object

        ''' <summary>
        ''' Resets state without calling RefreshState again. hardwareId, installDate and the
        ''' eventStore fields keep whatever values they already hold.
        ''' </summary>
        Friend Shared Sub Initialize()
            registered = False
            licensed = False
            expired = False
            validated = False
            tampered = False
            activated = False
            failureCount = 0
            retryCount = 0
            ' Reloads the code from the resource lookup, which discards any value stored earlier
            ' through SetConfirmationCode.
            confirmationCode = FetchLicenseData(315752)
            stage = 1
            usageCount = 0
            attempts = 1
            currentLicense = Licensing.TrialLimit.Trial_Days
            GetCurrentTime()
            ' A new SortedList replaces the old one, so a list a caller got earlier from
            ' GetEntries is no longer the one stored here.
            entries = New SortedList()
            ' An empty array rather than Nothing, so GetLicenseKeyBytes returns a zero-length
            ' array after a reset.
            licenseKeyBytes = New Byte() {}
        End Sub

        Public Shared Function GetLicenseKey() As String
            Return DirectCast(ReadKeyFromStore(), String)
        End Function

        Public Shared Function KeysMatch(ByVal a As Object, ByVal b As Object) As Boolean
            Return CompareValues(a, b)
        End Function

        ''' <summary>
        ''' Hands the bytes to a new KeyCipher's Decrypt. Nothing or a zero-length array is swapped
        ''' for a one-byte array first, so Decrypt never receives an empty or missing buffer.
        ''' </summary>
        Public Shared Sub DecryptLicense(ByVal license As Object)
            Dim data As Byte()

            data = DirectCast(license, Byte())

            If license Is Nothing OrElse DirectCast(license, Array).Length = 0 Then

                ' In VB the bound is the upper index, so New Byte(0) {} holds exactly one element,
                ' valued 0.
                Dim dataBytes As Byte() = New Byte(0) {}
                data = dataBytes

            End If

            Call New Cryptography2.KeyCipher().Decrypt(data)

        End Sub

        Public Shared Function IsValidKey(ByVal a As Object) As Boolean
            Return VerifyKey(a)
        End Function

        ''' <summary>
        ''' Opens the path read-only, sizes a buffer to the stream length, fills it, closes the
        ''' stream and then decrypts the buffer. A missing file or a non-String argument throws
        ''' before any bytes are read.
        ''' </summary>
        Public Shared Sub ReadFile(ByVal file As Object)
            Dim licenseFile As Stream = Nothing
            Dim data As Byte() = Nothing
            licenseFile = New FileStream(DirectCast(file, String), FileMode.Open, FileAccess.Read)
            ' The bound is length minus one because VB array bounds are upper indexes: a 10-byte
            ' file gives New Byte(9) {}, which has ten elements.
            data = New Byte(GetStreamLength(licenseFile) - 1) {}

            ReadStream(licenseFile, data, 0, data.Length)

            ' Closing before decryption releases the file handle before any decryption work
            ' starts.
            CloseStream(licenseFile)

            ApplyDecryption(data)

        End Sub

        Public Shared Function GetRegistered() As Boolean
            Return registered
        End Function

        Public Shared Sub SetRegistered(ByVal value As Boolean)
            registered = value
        End Sub

        Public Shared Function GetHardwareId() As String
            Return DirectCast(hardwareId, String)
        End Function

        Public Shared Sub SetHardwareId(ByVal value As Object)
            hardwareId = value
        End Sub

        Public Shared Function GetConfirmationCode() As String
            Return DirectCast(confirmationCode, String)
        End Function

        Public Shared Sub SetConfirmationCode(ByVal value As Object)
            confirmationCode = value
        End Sub

        Public Shared Function GetLicensed() As Boolean
            Return licensed
        End Function

        Public Shared Sub SetLicensed(ByVal value As Boolean)
            licensed = value
        End Sub

        Public Shared Function GetExpired() As Boolean
            Return expired
        End Function

        Public Shared Sub SetExpired(ByVal value As Boolean)
            expired = value
        End Sub

        Public Shared Function GetValidated() As Boolean
            Return validated
        End Function

        Public Shared Sub SetValidated(ByVal value As Boolean)
            validated = value
        End Sub

        Public Shared Function GetTampered() As Boolean
            Return tampered
        End Function

        Public Shared Sub SetTampered(ByVal value As Boolean)
            tampered = value
        End Sub

        Public Shared Function GetActivated() As Boolean
            Return activated
        End Function

        Public Shared Sub SetActivated(ByVal value As Boolean)
            activated = value
        End Sub

        Public Shared Function GetFailureCount() As Integer
            Return failureCount
        End Function

        Public Shared Sub SetFailureCount(ByVal value As Integer)
            failureCount = value
        End Sub

        Public Shared Function GetRetryCount() As Integer
            Return retryCount
        End Function

        Public Shared Sub SetRetryCount(ByVal value As Integer)
            retryCount = value
        End Sub

        Public Shared Function GetAttempts() As Integer
            Return attempts
        End Function

        Public Shared Sub SetAttempts(ByVal value As Integer)
            attempts = value
        End Sub

        Public Shared Function GetStage() As Integer
            Return stage
        End Function

        Public Shared Sub SetStage(ByVal value As Integer)
            stage = value
        End Sub

        Public Shared Function GetUsageCount() As Integer
            Return usageCount
        End Function

        Public Shared Sub SetUsageCount(ByVal value As Integer)
            usageCount = value
        End Sub

        Public Shared Function GetCurrentLicense() As Licensing.TrialLimit
            Return currentLicense
        End Function

        Public Shared Sub SetCurrentLicense(ByVal value As Licensing.TrialLimit)
            currentLicense = value
        End Sub

        Public Shared Function GetLicenseKeyBytes() As Byte()
            Return DirectCast(licenseKeyBytes, Byte())
        End Function

        Public Shared Sub SetLicenseKeyBytes(ByVal value As Object)
            licenseKeyBytes = value
        End Sub

        Public Shared Function GetInstallDate() As DateTime
            Return installDate
        End Function

        Public Shared Sub SetInstallDate(ByVal value As DateTime)
            installDate = value
        End Sub

        Public Shared Function GetEntries() As SortedList
            Return DirectCast(entries, SortedList)
        End Function

        Public Shared Sub SetEntries(ByVal value As Object)
            entries = value
        End Sub

        ''' <summary>
        ''' Reorders the flags before passing them on: flag2, flag4, flag1 and flag3 become
        ''' GenerateCode's a, b, c and d, in that order. The result is cast to String.
        ''' </summary>
        Public Shared Function ComputeConfirmationCode(ByVal flag1 As Boolean, ByVal flag2 As Boolean, ByVal flag3 As Boolean, ByVal flag4 As Boolean) As String
            Return DirectCast(GenerateCode(flag2, flag4, flag1, flag3), String)
        End Function

        ''' <summary>
        ''' Runs the warm-up again for each instance and registers the new object through
        ''' AttachInstance. Being Private, it can be called only from inside the class.
        ''' </summary>
        Private Sub New()
            RefreshState()
            AttachInstance(Me)
        End Sub

        ''' <summary>
        ''' Runs once, before the first use of any shared member. RefreshState comes first so the
        ''' warm-up finishes before the resource lookups below.
        ''' </summary>
        Shared Sub New()
            RefreshState()
            registered = False
            licensed = False
            expired = False
            validated = False
            tampered = False
            activated = False
            failureCount = 0
            retryCount = 0
            ' Both fields read the same resource id, so hardwareId and confirmationCode start with
            ' equal values.
            hardwareId = FetchLicenseData(315752)
            confirmationCode = FetchLicenseData(315752)
            stage = 1
            usageCount = 0
            attempts = 1
            currentLicense = Licensing.TrialLimit.Trial_Days
            ' Records the local time (Now) at the moment the type is first used.
            installDate = GetCurrentTime()
            entries = New SortedList()
            licenseKeyBytes = New Byte() {}
        End Sub

        Friend Shared Function FetchLicenseData(ByVal id As Integer) As Object
            Return Resources2.ResourceLookup.GetString(id)
        End Function

        Friend Shared Function GetCurrentTime() As DateTime
            Return Now
        End Function

        ''' <summary>
        ''' Delegate.Combine returns Nothing when both arguments are Nothing, and returns the other
        ''' delegate when only one is Nothing. Non-delegate arguments fail at the cast.
        ''' </summary>
        Friend Shared Function CombineHandlers(ByVal a As Object, ByVal b As Object) As Object
            Return [Delegate].Combine(DirectCast(a, [Delegate]), DirectCast(b, [Delegate]))
        End Function

        ''' <summary>
        ''' Delegate.Remove returns the source unchanged when b is not part of its list, and returns
        ''' Nothing once the last handler is removed. The brackets let the method reuse the VB
        ''' keyword RemoveHandler as its name.
        ''' </summary>
        Friend Shared Function [RemoveHandler](ByVal a As Object, ByVal b As Object) As Object
            Return [Delegate].Remove(DirectCast(a, [Delegate]), DirectCast(b, [Delegate]))
        End Function

        Friend Shared Function ReadKeyFromStore() As Object
            Return Cryptography2.KeyCipher.ReadKey()
        End Function

        Friend Shared Function CompareValues(ByVal a As Object, ByVal b As Object) As Boolean
            Return Cryptography2.KeyCipher.CompareKeys(a, b)
        End Function

        Friend Shared Function VerifyKey(ByVal a As Object) As Boolean
            Return Cryptography2.KeyCipher.IsValid(a)
        End Function

        ''' <summary>
        ''' Returns the length as a Long. ReadFile narrows it when it sizes its buffer.
        ''' </summary>
        Friend Shared Function GetStreamLength(ByVal a As Object) As Long
            Return DirectCast(a, Stream).Length
        End Function

        ''' <summary>
        ''' Casts both arguments and passes them to Stream.Read, returning Stream.Read's count of
        ''' bytes read.
        ''' </summary>
        Friend Shared Function ReadStream(ByVal a As Object, ByVal b As Object, ByVal offset As Integer, ByVal count As Integer) As Integer
            Return DirectCast(a, Stream).Read(DirectCast(b, Byte()), offset, count)
        End Function

        Friend Shared Sub CloseStream(ByVal a As Object)
            DirectCast(a, Stream).Close()
        End Sub

        ''' <summary>
        ''' Forwards to DecryptLicense, so ReadFile's data gets the same empty-array substitution.
        ''' </summary>
        Friend Shared Sub ApplyDecryption(ByVal a As Object)
            DecryptLicense(a)
        End Sub

        Friend Shared Function GenerateCode(ByVal a As Boolean, ByVal b As Boolean, ByVal c As Boolean, ByVal d As Boolean) As Object
            Return SystemInventory.BigNumberMath.ComposeConfigString(a, b, c, d)
        End Function

        ''' <summary>
        ''' Both constructors call this, so every construction, shared or instance, triggers the
        ''' bootstrap warm-up.
        ''' </summary>
        Friend Shared Sub RefreshState()
            Bootstrap.Bootstrapper.WarmUp()
        End Sub

        Public Delegate Sub LicenseCallback(ByVal license As Byte())
        Public Delegate Function CodeValidator(ByVal code As String) As Boolean
        Public Delegate Function ActivationHandler(ByVal harwareID As String, ByVal confirmationCode As String) As Boolean
        Public Delegate Function KeyProvider() As String

    End Class
End Namespace
