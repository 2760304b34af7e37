Imports System.IO
Imports System.Management
Imports System.Runtime.CompilerServices

Namespace SystemInventory
Partial Friend NotInheritable Class BigNumberMath
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CollectInventory() As DeflateWrapper
        ' Each of the three WMI classes is read in its own Try with an empty Catch, so a failing
        ' query drops only that store and the rest still run. The result can hold zero to three
        ' stores.
        Dim inventory As DeflateWrapper
        Dim processorStore As ConfigStore = Nothing
        Dim boardStore As ConfigStore = Nothing
        Dim productStore As ConfigStore = Nothing
        inventory = New DeflateWrapper()
        Dim instances As ManagementObjectCollection = Nothing
        Dim wmiClass As ManagementClass = Nothing
        Dim processor As ManagementObject
        Dim board As ManagementObject
        Dim product As ManagementObject
        Try
            wmiClass = New ManagementClass(DirectCast(GetItemByIndex(310812), String))
            instances = DirectCast(GetManagementInstances(wmiClass), ManagementObjectCollection)
            Dim processorEnumerator As ManagementObjectCollection.ManagementObjectEnumerator = DirectCast(GetCollectionEnumerator(instances), ManagementObjectCollection.ManagementObjectEnumerator)
            Try
                While MoveNextObject(processorEnumerator)
                    processor = DirectCast(GetCurrentObject(processorEnumerator), ManagementObject)
                    processorStore = New ConfigStore(DirectCast(GetItemByIndex(310836), String))
                    ' A missing property is stored as an empty string, so the key is always
                    ' present. Calling ToString on Nothing would throw, and the outer Catch would
                    ' then drop this whole store.
                    If GetPropertyValue(GetPropertyByName(GetProperties(processor), GetItemByIndex(310848))) Is Nothing Then
                        InvokeWithStrings(processorStore, GetItemByIndex(310848), "", "")
                    Else
                        InvokeWithStrings(processorStore, GetItemByIndex(310848), GetPropertyValue(GetPropertyByName(GetProperties(processor), GetItemByIndex(310848))).ToString(), "")
                    End If
                    If GetPropertyValue(GetPropertyByName(GetProperties(processor), GetItemByIndex(27026))) Is Nothing Then
                        InvokeWithStrings(processorStore, GetItemByIndex(27026), "", "")
                    Else
                        InvokeWithStrings(processorStore, GetItemByIndex(27026), GetPropertyValue(GetPropertyByName(GetProperties(processor), GetItemByIndex(27026))).ToString(), "")
                    End If
                    If GetPropertyValue(GetPropertyByName(GetProperties(processor), GetItemByIndex(310876))) Is Nothing Then
                        InvokeWithStrings(processorStore, GetItemByIndex(310876), "", "")
                    Else
                        InvokeWithStrings(processorStore, GetItemByIndex(310876), GetPropertyValue(GetPropertyByName(GetProperties(processor), GetItemByIndex(310876))).ToString(), "")
                    End If
                    RegisterTarget(InvokeNoArgs(inventory), processorStore)
                    ' Only the first instance is used. On a machine with several processors, the
                    ' first one enumerated is the one recorded.
                    Exit While
                End While
            Finally
                ' The Finally runs before the outer Catch swallows any error, so the enumerator is
                ' released even when a property read fails.
                If processorEnumerator IsNot Nothing Then
                    DisposeResource(processorEnumerator)
                End If
            End Try
        Catch
        End Try
        Try
            wmiClass = New ManagementClass(DirectCast(GetItemByIndex(310914), String))
            instances = DirectCast(GetManagementInstances(wmiClass), ManagementObjectCollection)
            Dim boardEnumerator As ManagementObjectCollection.ManagementObjectEnumerator = DirectCast(GetCollectionEnumerator(instances), ManagementObjectCollection.ManagementObjectEnumerator)
            Try
                While MoveNextObject(boardEnumerator)
                    board = DirectCast(GetCurrentObject(boardEnumerator), ManagementObject)
                    boardStore = New ConfigStore(DirectCast(GetItemByIndex(310948), String))
                    ' The board store records one property, and it uses the same property key as
                    ' the first one read for the processor and product.
                    If GetPropertyValue(GetPropertyByName(GetProperties(board), GetItemByIndex(310848))) Is Nothing Then
                        InvokeWithStrings(boardStore, GetItemByIndex(310848), "", "")
                    Else
                        InvokeWithStrings(boardStore, GetItemByIndex(310848), GetPropertyValue(GetPropertyByName(GetProperties(board), GetItemByIndex(310848))).ToString(), "")
                    End If
                    RegisterTarget(InvokeNoArgs(inventory), boardStore)
                    Exit While
                End While
            Finally
                If boardEnumerator IsNot Nothing Then
                    DisposeResource(boardEnumerator)
                End If
            End Try
        Catch
        End Try
        Try
            wmiClass = New ManagementClass(DirectCast(GetItemByIndex(310962), String))
            instances = DirectCast(GetManagementInstances(wmiClass), ManagementObjectCollection)
            Dim productEnumerator As ManagementObjectCollection.ManagementObjectEnumerator = DirectCast(GetCollectionEnumerator(instances), ManagementObjectCollection.ManagementObjectEnumerator)
            Try
                While MoveNextObject(productEnumerator)
                    product = DirectCast(GetCurrentObject(productEnumerator), ManagementObject)
                    productStore = New ConfigStore(DirectCast(GetItemByIndex(310996), String))
                    If GetPropertyValue(GetPropertyByName(GetProperties(product), GetItemByIndex(310848))) Is Nothing Then
                        InvokeWithStrings(productStore, GetItemByIndex(310848), "", "")
                    Else
                        InvokeWithStrings(productStore, GetItemByIndex(310848), GetPropertyValue(GetPropertyByName(GetProperties(product), GetItemByIndex(310848))).ToString(), "")
                    End If
                    If GetPropertyValue(GetPropertyByName(GetProperties(product), GetItemByIndex(51016))) Is Nothing Then
                        InvokeWithStrings(productStore, GetItemByIndex(51016), "", "")
                    Else
                        InvokeWithStrings(productStore, GetItemByIndex(51016), GetPropertyValue(GetPropertyByName(GetProperties(product), GetItemByIndex(51016))).ToString(), "")
                    End If
                    If GetPropertyValue(GetPropertyByName(GetProperties(product), GetItemByIndex(311018))) Is Nothing Then
                        InvokeWithStrings(productStore, GetItemByIndex(311018), "", "")
                    Else
                        InvokeWithStrings(productStore, GetItemByIndex(311018), GetPropertyValue(GetPropertyByName(GetProperties(product), GetItemByIndex(311018))).ToString(), "")
                    End If
                    RegisterTarget(InvokeNoArgs(inventory), productStore)
                    Exit While
                End While
            Finally
                If productEnumerator IsNot Nothing Then
                    DisposeResource(productEnumerator)
                End If
            End Try
        Catch
        End Try
        Return inventory
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Function ToHexString() As String
        Dim result As String
        Dim inventoryBytes() As Byte = BuildWmiInventory()
        result = ""
        Dim index As Integer = 0
        Do While index < inventoryBytes.Length
            result = DirectCast(ConcatTwo(result, inventoryBytes(index).ToString(DirectCast(GetItemByIndex(311666), String))), String)
            index += 1
        Loop
        Return result
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Shared Function EncodeDate(ByVal value As DateTime) As String
        ' The year text is cut into its first two and next two characters, and month and day
        ' follow. With a four-digit year, 2024-03-09 gives the bytes 20, 24, 3, 9.
        Dim dateBytes As Byte() = New Byte(3) {}
        dateBytes(0) = ParseByte(SubstringOf(value.Year.ToString(DirectCast(GetItemByIndex(311674), String)), 0, 2))
        dateBytes(1) = ParseByte(SubstringOf(value.Year.ToString(DirectCast(GetItemByIndex(311674), String)), 2, 2))
        dateBytes(2) = ToByteValue(value.Month)
        dateBytes(3) = ToByteValue(value.Day)
        Return DirectCast(ProcessResult(dateBytes), String)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Shared Function DecodeDate(ByVal encoded As Object) As DateTime
        Dim data() As Byte
        ' The input is read in groups of three characters, each parsed as one byte. Integer
        ' division drops trailing characters that don't fill a group, so 13 characters give 4
        ' bytes.
        data = New Byte(GetLength(encoded) \ 3 - 1) {}
        Dim index As Integer = 0
        Do While index < GetLength(encoded) \ 3
            data(index) = ParseByte(SubstringOf(encoded, index * 3, 3))
            index += 1
        Loop
        Dim stream As MemoryStream = New MemoryStream()
        WriteStream(stream, data, 0, data.Length)
        SetStreamPosition(stream, 0L)
        Dim decoder As BigNumberMath = New BigNumberMath
        Dim decoded As Byte() = DirectCast(DecodeStreamBytes(decoder, stream, True), Byte())
        ' The year is rebuilt by joining the text of the first two decoded bytes, which reverses
        ' the split in EncodeDate. Fewer than four decoded bytes, or an out-of-range month or day,
        ' make this line throw.
        Return New DateTime(ParseInteger(ConcatTwo(decoded(0).ToString(DirectCast(GetItemByIndex(311682), String)), decoded(1).ToString(DirectCast(GetItemByIndex(311682), String)))), CInt(decoded(2)), CInt(decoded(3)))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Shared Function BytesToHexString(ByVal data As Object) As String
        Dim result As String = ""
        Dim index As Integer = 0
        ' The data must be a Byte array. Any other value fails the DirectCast with
        ' InvalidCastException.
        Do While index < DirectCast(data, Array).Length
            result = DirectCast(ConcatTwo(result, DirectCast(data, Byte())(index).ToString(DirectCast(GetItemByIndex(311666), String))), String)
            index += 1
        Loop
        Return result
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Shared Function SerializeToString(ByVal data As Object) As String
        Dim stream As MemoryStream = New MemoryStream()
        ' The length comes from casting to Array, so a non-array argument throws here.
        WriteStream(stream, data, 0, DirectCast(data, Array).Length)
        SetStreamPosition(stream, 0L)
        Dim decoder As BigNumberMath = New BigNumberMath()
        Return DirectCast(BytesToText(DecodeStream(decoder, stream, True)), String)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Shared Function EncryptString(ByVal text As Object, ByVal key As Object) As String
        Dim plainBytes As Byte() = New Byte(GetLength(text) - 1) {}
        Dim index As Integer = 0
        Do While index < GetLength(text)
            plainBytes(index) = CharToByte(GetCharAt(text, index))
            index += 1
        Loop
        Dim stream As MemoryStream = New MemoryStream()
        WriteStream(stream, plainBytes, 0, plainBytes.Length)
        SetStreamPosition(stream, 0L)
        Dim cipher As BigNumberMath = New BigNumberMath
        ' The text is converted character by character to bytes, then transformed. The result is
        ' turned into base64 before it is returned as text.
        Dim encrypted As Byte() = DirectCast(TransformStream(cipher, stream, key, True), Byte())
        Return DirectCast(ConvertToText(ToBase64Text(encrypted)), String)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Shared Function DecryptString(ByVal text As Object, ByVal key As Object) As String
        Dim inputBytes As Byte() = New Byte(GetLength(text) - 1) {}
        Dim index As Integer = 0
        Do While index < GetLength(text)
            inputBytes(index) = CharToByte(GetCharAt(text, index))
            index += 1
        Loop
        Dim stream As MemoryStream = New MemoryStream()
        WriteStream(stream, inputBytes, 0, inputBytes.Length)
        SetStreamPosition(stream, 0L)
        Dim cipher As BigNumberMath = New BigNumberMath
        ' This uses the same TransformStream call as EncryptString, not ReverseTransformStream.
        ' The output is base64 of the transformed bytes.
        Dim transformed As Byte() = DirectCast(TransformStream(cipher, stream, key, True), Byte())
        Return DirectCast(ToBase64Text(transformed), String)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Shared Function DecryptStringFromBytes(ByVal encoded As Object, ByVal key As Object) As String
        Dim result As String
        ' The input is expected to be base64 text, the form EncryptString returns. Malformed input
        ' fails before any decryption.
        Dim inputBytes() As Byte = DirectCast(FromBase64Text(encoded), Byte())
        Dim stream As MemoryStream = New MemoryStream()
        WriteStream(stream, inputBytes, 0, inputBytes.Length)
        SetStreamPosition(stream, 0L)
        Dim cipher As BigNumberMath = New BigNumberMath
        Dim decrypted() As Byte = DirectCast(ReverseTransformStream(cipher, stream, key, True), Byte())
        result = ""
        Dim index As Integer = 0
        Do While index < decrypted.Length
            ' ChrW maps each byte to a character from U+0000 to U+00FF, one character per byte.
            ' This mirrors the per-character byte conversion on the encrypting side.
            result = DirectCast(AppendChar(result, ChrW(decrypted(index))), String)
            index += 1
        Loop
        Return result
    End Function

End Class
End Namespace
