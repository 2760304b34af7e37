' Gathers machine identity strings, using WMI through System.Management and other helpers of this
' class, and joins some of them into combined strings. Several readers cache their result in a
' shared value field paired with a Boolean ready flag, so the work runs once per process. The
' three readers that query the class named by GetItemByIndex(310914) keep no cache and run the
' query on every call. The composing readers call the default, helper and extra value readers in a
' fixed order and insert the string at index 33012 between them. Failures are swallowed, and
' callers get a string back.
Imports System.Management
Imports System.Runtime.CompilerServices

Namespace SystemInventory
Partial Friend NotInheritable Class BigNumberMath
#Region "Methods"
    <MethodImpl(MethodImplOptions.NoInlining)> _
    Private Shared Function ReadMacAddress() As String
        ' The ready flag, not the cached value, decides whether the work runs. An empty result
        ' still counts as done, so it is not retried.
        If Not _cachedValue9Ready Then
            Try
                ' A value from GetKeyedValue takes priority. The WMI query below runs only when
                ' that value has length zero.
                Dim text As String = CStr(GetKeyedValue())
                If GetLength(text) = 0 Then
                    text = String.Empty
                    Dim managementClass As New ManagementClass(CStr(GetItemByIndex(311532)))
                    Dim managementObjectCollection As ManagementObjectCollection = CType(GetManagementInstances(managementClass), ManagementObjectCollection)
                    Dim managementObject As ManagementObject
                    Dim enumerator As ManagementObjectCollection.ManagementObjectEnumerator = CType(GetCollectionEnumerator(managementObjectCollection), ManagementObjectCollection.ManagementObjectEnumerator)
                    Try
                        While MoveNextObject(enumerator)
                            managementObject = CType(GetCurrentObject(enumerator), ManagementObject)
                            ' Once a qualifying instance has set text, the loop stops at the start
                            ' of the next pass, so the first match wins.
                            If Not IsEqualText(text, String.Empty) Then
                                Exit While
                            End If
                            Try
                                ' An instance qualifies only when the property at index 311602 is
                                ' present and converts to True, and the property at index 311624
                                ' is present and non-empty. Otherwise text stays empty and the
                                ' loop moves on.
                                If GetManagementValue(managementObject, GetItemByIndex(311602)) IsNot Nothing Then
                                    If CBool(GetManagementValue(managementObject, GetItemByIndex(311602))) AndAlso GetManagementValue(managementObject, GetItemByIndex(311624)) IsNot Nothing AndAlso GetLength(GetManagementValue(managementObject, GetItemByIndex(311624)).ToString()) > 0 Then
                                        ' The value is uppercased, then the string at index 2656
                                        ' is replaced with nothing. An input of "ab" therefore
                                        ' becomes "AB" before that replacement.
                                        text = CStr(ToUpperText(GetManagementValue(managementObject, GetItemByIndex(311624)).ToString()))
                                        text = CStr(ReplaceText(text, GetItemByIndex(2656), ""))
                                    End If
                                End If
                            Catch
                            End Try
                        End While
                    Finally
                        If enumerator IsNot Nothing Then
                            ' The enumerator is released whether the loop ends by match, by
                            ' exhaustion or by an exception.
                            DisposeResource(enumerator)
                        End If
                    End Try
                End If
                ' Only reached when no exception occurred before it. After a failure _cachedValue9
                ' keeps its previous content.
                _cachedValue9 = text
            Catch
            End Try
            ' Set outside the Try, so even a failed attempt marks the value as computed and later
            ' calls do not retry.
            _cachedValue9Ready = True
        End If
        If IsEqualText(_cachedValue9, String.Empty) Then
            _cachedValue9 = ""
        End If
        Return CStr(_cachedValue9)
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)> _
    Private Shared Function ReadMachineGuid() As String
        If Not _cachedValue10Ready Then
            Try
                ' Joins the default value, the separator at index 33012 and the helper value. With
                ' "A", "-" and "B", the result would be "A-B".
                _cachedValue10 = ConcatThree(ReadDefaultValue(), GetItemByIndex(33012), ReadHelperValue())
            Catch
            End Try
            ' Set after the Try even if the concatenation threw, so a failure is not retried on
            ' later calls.
            _cachedValue10Ready = True
        End If
        If IsEqualText(_cachedValue10, String.Empty) Then
            _cachedValue10 = ""
        End If
        Return CStr(_cachedValue10)
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)> _
    Private Shared Function ComposeFingerprint() As String
        If Not _cachedValue11Ready Then
            Try
                ' New String(4) creates five slots, indexes 0 to 4: three values separated by two
                ' copies of the string at index 33012.
                Dim array As String() = New String(4) {}
                array(0) = CStr(ReadDefaultValue())
                array(1) = CStr(GetItemByIndex(33012))
                array(2) = CStr(ReadHelperValue())
                array(3) = CStr(GetItemByIndex(33012))
                array(4) = CStr(ReadExtraValue())
                ' With parts "A", "B" and "C" and a separator "-", the result would be "A-B-C". An
                ' exception from any reader leaves the cache unset but still marks it ready.
                _cachedValue11 = ConcatStringArray(array)
            Catch
            End Try
            _cachedValue11Ready = True
        End If
        If IsEqualText(_cachedValue11, String.Empty) Then
            _cachedValue11 = ""
        End If
        Return CStr(_cachedValue11)
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)> _
    Private Shared Function ResolveDeviceKey() As String
        ' No Try here, so an exception from ReadLabelValue propagates before the flag is set, and
        ' the next call tries again.
        If Not _cachedValue12Ready Then
            _cachedValue12 = ReadLabelValue()
            _cachedValue12Ready = True
        End If
        Return CStr(_cachedValue12)
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)> _
    Private Shared Function ReadBaseBoardSerial() As String
        ' Not cached: every call runs a new WMI query. Any exception outside the per-instance
        ' handler yields "".
        Try
            Dim text As String = String.Empty
            Dim managementClass As New ManagementClass(CStr(GetItemByIndex(310914)))
            Dim managementObjectCollection As ManagementObjectCollection = CType(GetManagementInstances(managementClass), ManagementObjectCollection)
            Dim managementObject As ManagementObject
            Dim enumerator As ManagementObjectCollection.ManagementObjectEnumerator = CType(GetCollectionEnumerator(managementObjectCollection), ManagementObjectCollection.ManagementObjectEnumerator)
            Try
                While MoveNextObject(enumerator)
                    managementObject = CType(GetCurrentObject(enumerator), ManagementObject)
                    Try
                        ' The property at index 311648 is looked up by name each time it is
                        ' needed. An instance that lacks it is skipped.
                        If GetPropertyByName(GetProperties(managementObject), GetItemByIndex(311648)) IsNot Nothing Then
                            If GetPropertyValue(GetPropertyByName(GetProperties(managementObject), GetItemByIndex(311648))) IsNot Nothing AndAlso IsEqualText(text, String.Empty) Then
                                text = GetPropertyValue(GetPropertyByName(GetProperties(managementObject), GetItemByIndex(311648))).ToString()
                                ' A non-empty value ends the search at once. An empty one is
                                ' reset, and the next instance is tried.
                                If GetLength(text) <> 0 Then
                                    Exit While
                                End If
                                text = String.Empty
                            End If
                        End If
                    Catch
                    End Try
                End While
            Finally
                ' The enumerator is disposed in Finally so it is released even when the loop exits
                ' early.
                If enumerator IsNot Nothing Then
                    DisposeResource(enumerator)
                End If
            End Try
            If IsEqualText(text, String.Empty) Then
                text = ""
            End If
            Return text
        Catch
            Return ""
        End Try
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)> _
    Private Shared Function ReadDriveSerial() As String
        If Not _cachedValue13Ready Then
            ' Same pattern as ResolveDeviceKey: no Try, so an exception leaves the flag clear and
            ' allows a retry.
            _cachedValue13 = ReadTagValue()
            _cachedValue13Ready = True
        End If
        Return CStr(_cachedValue13)
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)> _
    Private Shared Function ReadBiosSerial() As String
        Try
            Dim text As String = String.Empty
            ' Queries the same class as ReadBaseBoardSerial but reads the property at index
            ' 310848, so each call enumerates the instances again.
            Dim managementClass As New ManagementClass(CStr(GetItemByIndex(310914)))
            Dim managementObjectCollection As ManagementObjectCollection = CType(GetManagementInstances(managementClass), ManagementObjectCollection)
            Dim managementObject As ManagementObject
            Dim enumerator As ManagementObjectCollection.ManagementObjectEnumerator = CType(GetCollectionEnumerator(managementObjectCollection), ManagementObjectCollection.ManagementObjectEnumerator)
            Try
                While MoveNextObject(enumerator)
                    managementObject = CType(GetCurrentObject(enumerator), ManagementObject)
                    Try
                        ' The empty check comes first, so instances after a match are never
                        ' inspected. The Exit While below already stops the loop in that case.
                        If IsEqualText(text, String.Empty) Then
                            If GetPropertyByName(GetProperties(managementObject), GetItemByIndex(310848)) IsNot Nothing AndAlso GetPropertyValue(GetPropertyByName(GetProperties(managementObject), GetItemByIndex(310848))) IsNot Nothing Then
                                text = GetPropertyValue(GetPropertyByName(GetProperties(managementObject), GetItemByIndex(310848))).ToString()
                                ' A zero-length value does not count as a result. It is cleared
                                ' and the next instance is tried.
                                If GetLength(text) <> 0 Then
                                    Exit While
                                End If
                                text = String.Empty
                            End If
                        End If
                    Catch
                    End Try
                End While
            Finally
                If enumerator IsNot Nothing Then
                    DisposeResource(enumerator)
                End If
            End Try
            If IsEqualText(text, String.Empty) Then
                text = ""
            End If
            Return text
        Catch
            Return ""
        End Try
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)> _
    Private Shared Function ReadNetworkKey() As String
        ' The result of ReadNameValue is cached after the first call that completes without an
        ' exception.
        If Not _cachedValue14Ready Then
            _cachedValue14 = ReadNameValue()
            _cachedValue14Ready = True
        End If
        Return CStr(_cachedValue14)
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)> _
    Private Shared Function ReadVideoControllerId() As String
        Try
            Dim text As String = String.Empty
            ' Again the class at index 310914, here reading the property at index 311348.
            ' Instances follow the enumeration order WMI returns, and the first non-empty value
            ' wins.
            Dim managementClass As New ManagementClass(CStr(GetItemByIndex(310914)))
            Dim managementObjectCollection As ManagementObjectCollection = CType(GetManagementInstances(managementClass), ManagementObjectCollection)
            Dim managementObject As ManagementObject
            Dim enumerator As ManagementObjectCollection.ManagementObjectEnumerator = CType(GetCollectionEnumerator(managementObjectCollection), ManagementObjectCollection.ManagementObjectEnumerator)
            Try
                While MoveNextObject(enumerator)
                    managementObject = CType(GetCurrentObject(enumerator), ManagementObject)
                    Try
                        If IsEqualText(text, String.Empty) Then
                            ' Both the property and its value must be non-null before ToString is
                            ' called on it.
                            If GetPropertyByName(GetProperties(managementObject), GetItemByIndex(311348)) IsNot Nothing AndAlso GetPropertyValue(GetPropertyByName(GetProperties(managementObject), GetItemByIndex(311348))) IsNot Nothing Then
                                text = GetPropertyValue(GetPropertyByName(GetProperties(managementObject), GetItemByIndex(311348))).ToString()
                                If GetLength(text) <> 0 Then
                                    Exit While
                                End If
                                text = String.Empty
                            End If
                        End If
                    Catch
                    End Try
                End While
            Finally
                If enumerator IsNot Nothing Then
                    DisposeResource(enumerator)
                End If
            End Try
            If IsEqualText(text, String.Empty) Then
                text = ""
            End If
            ' Returns the first non-empty value found, or "" when no instance had one.
            Return text
        Catch
            Return ""
        End Try
    End Function
#End Region

#Region "Fields"
    ''' <summary>
    ''' Each value field pairs with the Boolean after it. Values are typed Object and converted with
    ''' CStr on return.
    ''' </summary>
    Private Shared _cachedValue9 As Object
    ''' <summary>
    ''' False until the first attempt completes. Nothing in this class resets it, so the cached
    ''' value stays fixed for the process.
    ''' </summary>
    Private Shared _cachedValue9Ready As Boolean
    Private Shared _cachedValue10 As Object
    Private Shared _cachedValue10Ready As Boolean
    Private Shared _cachedValue11 As Object
    Private Shared _cachedValue11Ready As Boolean
    Private Shared _cachedValue12 As Object
    Private Shared _cachedValue12Ready As Boolean
    Private Shared _cachedValue13 As Object
    Private Shared _cachedValue13Ready As Boolean
    Private Shared _cachedValue14 As Object
    Private Shared _cachedValue14Ready As Boolean
#End Region

End Class
End Namespace
