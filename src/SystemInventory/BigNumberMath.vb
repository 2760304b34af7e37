' Reads a few properties from the first instance of each of three WMI classes and serializes them
' into one byte array. It also hashes arbitrary values with SHA-256 in several output shapes,
' writes a prepared byte payload to a file, and joins up to four stored values into text.
' BuildWmiInventory is the only instance method; the other methods are Shared and do not call one
' another. Each hash helper encodes the value through GetUnicodeEncoding, picks a SHA-256
' implementation, then returns the 32-byte digest raw, as Base64 or through ProcessResult.
Imports C1.Win.C1FlexGrid
Imports System.IO
Imports System.Management
Imports System.Security.Cryptography

Namespace SystemInventory
    Partial Friend NotInheritable Class BigNumberMath
        ''' <summary>
        ''' Builds one row per WMI class inside a single DeflateWrapper and returns the bytes
        ''' written through sw into ms. A class with no instances contributes no row, because its
        ''' loop body never runs.
        ''' </summary>
        Public Function BuildWmiInventory() As Byte()
            Dim doc As New DeflateWrapper()
            Dim ms As New MemoryStream()
            Dim sw As New StreamWriter(ms)
            Dim row As ConfigStore
            ' The class path comes from GetItemByIndex; GetInstances enumerates every instance,
            ' but only the first is used below.
            Dim moClass As New ManagementClass(DirectCast(GetItemByIndex(310812), String))
            Dim moCollection As ManagementObjectCollection = moClass.GetInstances
            Dim objMO As ManagementObject
            For Each objMO In moCollection
                row = New ConfigStore(DirectCast(GetItemByIndex(310836), String))

                ' A missing value is stored as an empty string, so every row carries all of its
                ' property names whether or not WMI filled them. In the non-null case the property
                ' lookup runs a second time to read the value.
                If GetPropertyValue(GetPropertyByName(GetProperties(objMO), GetItemByIndex(310848))) Is Nothing Then
                    InvokeWithStrings(row, GetItemByIndex(310848), "", "")
                Else
                    InvokeWithStrings(row, GetItemByIndex(310848), GetPropertyValue(GetPropertyByName(GetProperties(objMO), GetItemByIndex(310848))).ToString, "")
                End If
                If GetPropertyValue(GetPropertyByName(GetProperties(objMO), GetItemByIndex(27026))) Is Nothing Then
                    InvokeWithStrings(row, GetItemByIndex(27026), "", "")
                Else
                    InvokeWithStrings(row, GetItemByIndex(27026), GetPropertyValue(GetPropertyByName(GetProperties(objMO), GetItemByIndex(27026))).ToString, "")
                End If
                If GetPropertyValue(GetPropertyByName(GetProperties(objMO), GetItemByIndex(310876))) Is Nothing Then
                    InvokeWithStrings(row, GetItemByIndex(310876), "", "")
                Else
                    InvokeWithStrings(row, GetItemByIndex(310876), GetPropertyValue(GetPropertyByName(GetProperties(objMO), GetItemByIndex(310876))).ToString, "")
                End If

                ' Exit For stops after the first instance, so for each class at most one row is
                ' attached to the document.
                RegisterTarget(InvokeNoArgs(doc), row)
                Exit For
            Next
            ' The collection and class are disposed before the same variables are reassigned to
            ' the next WMI class, so no earlier WMI handle outlives its loop.
            moCollection.Dispose()
            moClass.Dispose()
            moClass = New ManagementClass(DirectCast(GetItemByIndex(310914), String))
            moCollection = moClass.GetInstances
            For Each objMO In moCollection
                row = New ConfigStore(DirectCast(GetItemByIndex(310948), String))

                If GetPropertyValue(GetPropertyByName(GetProperties(objMO), GetItemByIndex(310848))) Is Nothing Then
                    InvokeWithStrings(row, GetItemByIndex(310848), "", "")
                Else
                    ' The property name read here is also read for the first and third classes, so
                    ' each of the three rows has an entry under that name.
                    InvokeWithStrings(row, GetItemByIndex(310848), GetPropertyValue(GetPropertyByName(GetProperties(objMO), GetItemByIndex(310848))).ToString, "")
                End If

                RegisterTarget(InvokeNoArgs(doc), row)
                Exit For
            Next
            moCollection.Dispose()
            moClass.Dispose()
            moClass = New ManagementClass(DirectCast(GetItemByIndex(310962), String))
            moCollection = moClass.GetInstances
            For Each objMO In moCollection
                row = New ConfigStore(DirectCast(GetItemByIndex(310996), String))

                If GetPropertyValue(GetPropertyByName(GetProperties(objMO), GetItemByIndex(310848))) Is Nothing Then
                    InvokeWithStrings(row, GetItemByIndex(310848), "", "")
                Else
                    InvokeWithStrings(row, GetItemByIndex(310848), GetPropertyValue(GetPropertyByName(GetProperties(objMO), GetItemByIndex(310848))).ToString, "")
                End If
                If GetPropertyValue(GetPropertyByName(GetProperties(objMO), GetItemByIndex(51016))) Is Nothing Then
                    InvokeWithStrings(row, GetItemByIndex(51016), "", "")
                Else
                    InvokeWithStrings(row, GetItemByIndex(51016), GetPropertyValue(GetPropertyByName(GetProperties(objMO), GetItemByIndex(51016))).ToString, "")
                End If
                If GetPropertyValue(GetPropertyByName(GetProperties(objMO), GetItemByIndex(311018))) Is Nothing Then
                    InvokeWithStrings(row, GetItemByIndex(311018), "", "")
                Else
                    InvokeWithStrings(row, GetItemByIndex(311018), GetPropertyValue(GetPropertyByName(GetProperties(objMO), GetItemByIndex(311018))).ToString, "")
                End If

                RegisterTarget(InvokeNoArgs(doc), row)
                Exit For
            Next

            moCollection.Dispose()
            moClass.Dispose()
            ' Serialization happens only after all three rows are registered. Rows added after
            ' this call would not reach ms.
            WriteTo(doc, sw)
            Return DirectCast(ToByteArray(ms), Byte())
        End Function

        ''' <summary>
        ''' Same digest as HashObjectBytes, but the return value is whatever ProcessResult makes of
        ''' the 32 hash bytes.
        ''' </summary>
        Public Shared Function HashObjectToString(ByVal p_value As Object) As String
            Dim src() As Byte = Nothing
            src = DirectCast(GetEncodedBytes(GetUnicodeEncoding(), p_value), Byte())
            Dim sha As HashAlgorithm
            Try
                ' If the CSP-backed provider cannot be constructed on this machine, the Catch
                ' falls back to SHA256.Create. Both produce the same 32-byte SHA-256 digest, so
                ' callers see identical results either way.
                sha = New SHA256CryptoServiceProvider()
            Catch
                sha = SHA256Managed.Create()
            End Try
            Dim hash() As Byte = sha.ComputeHash(src)
            Return DirectCast(ProcessResult(hash), String)
        End Function
        Public Shared Function HashObjectBytes(ByVal p_value As Object) As Byte()
            Dim src() As Byte = Nothing
            src = DirectCast(GetEncodedBytes(GetUnicodeEncoding(), p_value), Byte())
            Dim sha As HashAlgorithm
            Try
                sha = New SHA256CryptoServiceProvider()
            Catch
                sha = SHA256Managed.Create()
            End Try
            Return sha.ComputeHash(src)
        End Function
        ''' <summary>
        ''' The only difference from HashObjectBytes is the ReverseArray call on the encoded bytes
        ''' before they are hashed.
        ''' </summary>
        Public Shared Function HashObjectAndWipe(ByVal p_value As Object) As Byte()
            Dim src() As Byte = Nothing
            src = DirectCast(GetEncodedBytes(GetUnicodeEncoding(), p_value), Byte())

            ReverseArray(src)
            Dim sha As HashAlgorithm
            Try
                sha = New SHA256CryptoServiceProvider()
            Catch
                sha = SHA256Managed.Create()
            End Try
            Return sha.ComputeHash(src)
        End Function
        Public Shared Function HashObjectToText(ByVal p_value As Object) As String
            Dim src() As Byte = Nothing
            src = DirectCast(GetEncodedBytes(GetUnicodeEncoding(), p_value), Byte())
            Dim sha As HashAlgorithm
            Try
                sha = New SHA256CryptoServiceProvider()
            Catch
                sha = SHA256Managed.Create()
            End Try
            Dim hash() As Byte = sha.ComputeHash(src)
            ' A 32-byte digest becomes 44 Base64 characters: 32 bytes need 11 groups of 3 with one
            ' group short a byte, giving a single trailing "=".
            Return Convert.ToBase64String(hash)
        End Function
        ''' <summary>
        ''' p_path must hold a String, otherwise DirectCast throws before any file is touched.
        ''' </summary>
        Public Shared Sub SaveReportFile(ByVal p_path As Object)
            Dim fs As FileStream = Nothing
            Dim doc As DeflateWrapper = DirectCast(LoadDefaultConfig(), DeflateWrapper)
            ' The payload is fully resolved before the file is opened. A failure here therefore
            ' leaves an existing file untouched, whereas FileMode.Create below truncates or
            ' creates it.
            Dim data() As Byte = DirectCast(ResolveObject(doc), Byte())
            fs = New FileStream(DirectCast(p_path, String), FileMode.Create, FileAccess.ReadWrite)
            Try
                fs.Write(data, 0, data.Length)
            Finally
                fs.Close()
            End Try
        End Sub

        ''' <summary>
        ''' Joins the selected values in a fixed order: the cached value, then the stored, second
        ''' and third values, with the GetItemByIndex(33012) separator between them. The separator
        ''' is added only when s already has text, so there is no leading separator. For example,
        ''' False, True, True, False gives stored + separator + second. All False gives "".
        ''' </summary>
        Friend Shared Function BuildStatusString( _
             ByVal p_bPanTin As Boolean, _
             ByVal p_bDiaChi As Boolean, _
             ByVal p_bEmail As Boolean, _
             ByVal p_bTel As Boolean _
             ) As String
            Dim s As String = ""

            If p_bPanTin = True Then
                s = DirectCast(ReadCachedValue(), String)
            End If
            If p_bDiaChi = True Then
                ' The check is on accumulated length, not on earlier flags, so if an earlier
                ' reader returned an empty string, the next part is appended without a separator.
                If s.Length > 0 Then
                    s += DirectCast(GetItemByIndex(33012), String)
                End If
                s += DirectCast(ReadStoredValue(), String)
            End If
            If p_bEmail = True Then
                If s.Length > 0 Then
                    s += DirectCast(GetItemByIndex(33012), String)
                End If
                s += DirectCast(ReadSecondValue(), String)
            End If

            If p_bTel = True Then
                If s.Length > 0 Then
                    s += DirectCast(GetItemByIndex(33012), String)
                End If
                s += DirectCast(ReadThirdValue(), String)
            End If
            Return s
        End Function

        ''' <summary>
        ''' Same joining rules and order as BuildStatusString. The only difference is that the first
        ''' part comes from ReadFourthValue instead of ReadCachedValue.
        ''' </summary>
        Friend Shared Function BuildStatusText( _
            ByVal p_bPanTin As Boolean, _
            ByVal p_bDiaChi As Boolean, _
            ByVal p_bEmail As Boolean, _
            ByVal p_bTel As Boolean _
            ) As String
            Dim s As String = ""

            If p_bPanTin = True Then
                s = DirectCast(ReadFourthValue(), String)
            End If
            If p_bDiaChi = True Then
                If s.Length > 0 Then
                    s += DirectCast(GetItemByIndex(33012), String)
                End If
                s += DirectCast(ReadStoredValue(), String)
            End If
            If p_bEmail = True Then
                If s.Length > 0 Then
                    s += DirectCast(GetItemByIndex(33012), String)
                End If
                s += DirectCast(ReadSecondValue(), String)
            End If

            ' The telephone part is always last, so when it is the only flag set the result is
            ' just ReadThirdValue with no separator.
            If p_bTel = True Then
                If s.Length > 0 Then
                    s += DirectCast(GetItemByIndex(33012), String)
                End If
                s += DirectCast(ReadThirdValue(), String)
            End If
            Return s
        End Function

    End Class
End Namespace
