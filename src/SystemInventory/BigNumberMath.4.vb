Imports System.Security.Cryptography

Namespace SystemInventory
    Partial Friend NotInheritable Class BigNumberMath
#Disable Warning IDE0044 ' Make field readonly
#Disable Warning IDE1006 ' Naming Styles
#Disable Warning IDE0052 ' Remove unread private members
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
        Partial Friend Class ColorConverter
            Friend Shared Function LookupByIndex(ByVal a As Integer) As Object
                Return Resources2.ResourceLookup.GetByIndex(a)
            End Function

            Friend Shared Function ForwardFlagsDefault(ByVal a As Boolean, ByVal b As Boolean, ByVal e As Boolean, ByVal g As Boolean) As Object
                Return SystemInventory.BigNumberMath.BuildStatusString(a, b, e, g)
            End Function

            Friend Shared Function ForwardObject(ByVal a As Object) As Object
                Return SystemInventory.BigNumberMath.HashObjectBytes(a)
            End Function

            Friend Shared Sub FlushSession()
                SystemInventory.BigNumberMath.Crc32.ResetToDefault()
            End Sub

            Friend Shared Function TransformValue(ByVal a As Object) As Object
                Return SystemInventory.BigNumberMath.Crc32.ComputeAsciiHash(a)
            End Function

            Friend Shared Function ConcatPair(ByVal a As Object, ByVal b As Object) As Object
                Return a & b
            End Function

            Friend Shared Function SubstringOf(ByVal a As Object, ByVal b As Integer, ByVal e As Integer) As Object
                Return CType(a, String).Substring(b, e)
            End Function

            Friend Shared Function ConcatAll(ByVal a As Object) As Object
                Return String.Concat(DirectCast(a, String()))
            End Function

            Friend Shared Function AlwaysTrue() As Boolean
                Return True
            End Function

            Friend Shared Function AlwaysFalse() As Boolean
                Return False
            End Function

            Friend Shared Function SelectModeA(ByVal a As Boolean, ByVal b As Boolean, ByVal e As Boolean, ByVal g As Boolean) As Object
                Return SystemInventory.BigNumberMath.BuildStatusText(a, b, e, g)
            End Function

            Friend Shared Function SelectModeB(ByVal a As Boolean, ByVal b As Boolean, ByVal e As Boolean, ByVal g As Boolean) As Object
                Return SystemInventory.BigNumberMath.BuildModeStringB(a, b, e, g)
            End Function

            Friend Shared Function SelectModeC(ByVal a As Boolean, ByVal b As Boolean, ByVal e As Boolean, ByVal g As Boolean) As Object
                Return SystemInventory.BigNumberMath.BuildModeStringC(a, b, e, g)
            End Function

            Friend Shared Function SelectModeD(ByVal a As Boolean, ByVal b As Boolean, ByVal e As Boolean, ByVal g As Boolean) As Object
                Return SystemInventory.BigNumberMath.BuildModeStringD(a, b, e, g)
            End Function

            Friend Shared Function SelectModeE(ByVal a As Boolean, ByVal b As Boolean, ByVal e As Boolean, ByVal g As Boolean) As Object
                Return SystemInventory.BigNumberMath.ComposeConfigString(a, b, e, g)
            End Function

            Friend Shared Sub ResetState()
                Bootstrap.Bootstrapper.WarmUp()
            End Sub

            Friend Shared Function ConcatTriple(ByVal a As Object, ByVal b As Object, ByVal e As Object) As Object
                Return a & b & e
            End Function

            Friend Shared Function ParseByte(ByVal a As Object) As Byte
                Return Convert.ToByte(a)
            End Function

            Friend Shared Function ColorFromRgb(ByVal a As Integer, ByVal b As Integer, ByVal e As Integer) As System.Drawing.Color
                Return System.Drawing.Color.FromArgb(a, b, e)
            End Function

            Friend Shared Sub DrawIconAt(ByVal a As Object, ByVal b As Object, ByVal e As Integer, ByVal g As Integer)
                CType(a, System.Drawing.Graphics).DrawIcon(CType(b, System.Drawing.Icon), e, g)
            End Sub

            Friend Shared Function ToUpperText(ByVal a As Object) As Object
                Return CType(a, String).ToUpper()
            End Function

            Friend Shared Function ReplaceText(ByVal a As Object, ByVal b As Object, ByVal e As Object) As Object
                Return CType(a, String).Replace(CType(b, String), CType(e, String))
            End Function

            Friend Shared Function TrimText(ByVal a As Object) As Object
                Return CType(a, String).Trim()
            End Function

            Friend Shared Function TextLength(ByVal a As Object) As Integer
                Return CType(a, String).Length()
            End Function

            Friend Shared Sub RunPendingWork()
                CollectSystemInventory()
            End Sub

            Friend Shared Function NotEqualStrings(ByVal a As Object, ByVal b As Object) As Boolean
                Return CType(a, String) <> CType(b, String)
            End Function

            Friend Shared Function ListContains(ByVal a As Object, ByVal b As Object) As Boolean
                Return CType(a, System.Collections.ArrayList).Contains(b)
            End Function

            Friend Shared Function UnicodeEncoding() As Object
                Return System.Text.Encoding.Unicode
            End Function

            Friend Shared Function LoadDefaultValue() As Object
                Dim r As Object = SystemInventory.BigNumberMath.GetDefaultValue()
                Return r
            End Function

            Friend Shared Function EncodeText(ByVal a As Object, ByVal b As Object) As Object
                Return CType(a, System.Text.Encoding).GetBytes(CType(b, String))
            End Function

            Friend Shared Function WrapValue(ByVal a As Object) As Object
                Return Resources2.ResourceLookup.Wrap(a)
            End Function

            Friend Shared Function FetchBuffer() As Object
                Dim r As Object = SystemInventory.BigNumberMath.ComposeFingerprint()
                Return r
            End Function

            Friend Shared Function CreateInstance() As Object
                Dim r As Object = SystemInventory.BigNumberMath.KeyedValues.Create()
                Return r
            End Function

            Friend Shared Function ListAdd(ByVal a As Object, ByVal b As Object) As Integer
                Return CType(a, System.Collections.ArrayList).Add(b)
            End Function

            Friend Shared Function GetManagementInstances(ByVal a As Object) As Object
                Return CType(a, System.Management.ManagementClass).GetInstances()
            End Function

            Friend Shared Function GetCollectionEnumerator(ByVal a As Object) As Object
                Return CType(a, System.Management.ManagementObjectCollection).GetEnumerator()
            End Function

            Friend Shared Function CurrentItem(ByVal a As Object) As Object
                Return CType(a, System.Management.ManagementObjectCollection.ManagementObjectEnumerator).Current()
            End Function

            Friend Shared Function GetPropertyValue(ByVal a As Object, ByVal b As Object) As Object
                Return CType(a, System.Management.ManagementBaseObject).Item(CType(b, String))
            End Function

            Friend Shared Function MoveNextItem(ByVal a As Object) As Boolean
                Return CType(a, System.Management.ManagementObjectCollection.ManagementObjectEnumerator).MoveNext()
            End Function

            Friend Shared Sub DisposeObject(ByVal a As Object)
                CType(a, IDisposable).Dispose()
            End Sub

            Friend Shared Function ResolveHost() As Object
                Dim r As Object = SystemInventory.BigNumberMath.GetHostName()
                Return r
            End Function

            Friend Shared Function ResolveLocal() As Object
                Dim r As Object = SystemInventory.BigNumberMath.GetDeviceName()
                Return r
            End Function

            Friend Shared Function ResolveRemote() As Object
                Dim r As Object = SystemInventory.BigNumberMath.GetRemoteName()
                Return r
            End Function

            Friend Shared Function QueryManagementObjects(ByVal a As Object) As Object
                Return CType(a, System.Management.ManagementObjectSearcher).Get()
            End Function

            Friend Shared Function EqualStrings(ByVal a As Object, ByVal b As Object) As Boolean
                Return CType(a, String) = CType(b, String)
            End Function

            Friend Shared Function CharAt(ByVal a As Object, ByVal b As Integer) As Char
                Return CType(a, String).Chars(b)
            End Function

            Friend Shared Function IntToChar(ByVal a As Integer) As Char
                Return Convert.ToChar(a)
            End Function

        End Class
        Partial Friend Class CustomRsa
            Inherits RSA

            Private Shared _signaturePrefix As Object
            Private _keySizeBytes As Integer
            Private _modulus As Object
            Private _publicExponent As Object
            Private _primeP As Object
            Private _primeQ As Object
            Private _exponentDP As Object
            Private _exponentDQ As Object
            Private _crtCoefficient As Object
            Private _privateExponent As Object

            Public Sub New()
                EnsureInitialized()
                InitializeInstance(Me)
                _keySizeBytes = 128
            End Sub

            Public Sub New(a As Integer)
                EnsureInitialized()
                InitializeInstance(Me)
                _keySizeBytes = a \ 8
            End Sub

            Public Overrides Sub ImportParameters(a As RSAParameters)
                _modulus = New BigNumber(a.Modulus)
                _publicExponent = New BigNumber(a.Exponent)
                _primeP = If(Not AreSame(a.P, Nothing), New BigNumber(a.P), Nothing)
                _primeQ = If(Not AreSame(a.Q, Nothing), New BigNumber(a.Q), Nothing)
                _exponentDP = If(Not AreSame(a.DP, Nothing), New BigNumber(a.DP), Nothing)
                _exponentDQ = If(Not AreSame(a.DQ, Nothing), New BigNumber(a.DQ), Nothing)
                _crtCoefficient = If(Not AreSame(a.InverseQ, Nothing), New BigNumber(a.InverseQ), Nothing)
                _privateExponent = If(Not AreSame(a.D, Nothing), New BigNumber(a.D), Nothing)
            End Sub

            Public Overrides Function ExportParameters(a As Boolean) As RSAParameters
                Dim b As RSAParameters
                b.Modulus = DirectCast(GetBytesOf(_modulus), Byte())
                b.Exponent = DirectCast(GetBytesOf(_publicExponent), Byte())
                If a Then
                        b.P = DirectCast(GetBytesOf(_primeP), Byte())
                        b.Q = DirectCast(GetBytesOf(_primeQ), Byte())
                        b.DP = DirectCast(GetBytesOf(_exponentDP), Byte())
                        b.DQ = DirectCast(GetBytesOf(_exponentDQ), Byte())
                        b.InverseQ = DirectCast(GetBytesOf(_crtCoefficient), Byte())
                        b.D = DirectCast(GetBytesOf(_privateExponent), Byte())
                    End If
                Return b
            End Function

            Public Function PadAndEncrypt(a As Byte()) As Byte()
                Dim b As BigNumber

                If a.Length <> _keySizeBytes Then
                    Throw New ArgumentException(DirectCast(GetString(311898), String))
                End If

                If AreSame(_modulus, Nothing) Then
                    Throw New ArgumentException(DirectCast(GetString(311970), String))
                End If

                b = New BigNumber(a)
                If GreaterOrEqual(b, _modulus) Then
                    Throw New ArgumentException(DirectCast(GetString(311996), String))
                End If

                b = CType(ModularPower(b, _publicExponent, _modulus), BigNumber)

                Return FitToLength(CType(GetBytesOf(b), Byte()), _keySizeBytes)
            End Function

            Public Function DecryptAndUnpad(a As Byte()) As Byte()
                Dim b As BigNumber

                If a.Length <> _keySizeBytes Then
                    Throw New ArgumentException(DirectCast(GetString(311898), String))
                End If

                If AreSame(_privateExponent, Nothing) Then
                    Throw New ArgumentException(DirectCast(GetString(312042), String))
                End If

                b = New BigNumber(a)
                If GreaterOrEqual(b, _modulus) Then
                    Throw New ArgumentException(DirectCast(GetString(311996), String))
                End If

                b = CType(ModularPower(b, _privateExponent, _modulus), BigNumber)

                Return FitToLength(DirectCast(GetBytesOf(b), Byte()), _keySizeBytes)
            End Function

            Public Function VerifyHashSignature(a As Byte(), b As Byte()) As Boolean
                Dim e As Integer = b.Length
                If e <> _keySizeBytes Then
                    Return False
                End If

                Dim g As Byte() = PadAndEncrypt(b)
                Dim i As Integer
                Dim j As Integer

                If g(0) <> 0 Then
                    Return False
                End If

                If g(1) <> 1 Then
                    Return False
                End If

                i = g.Length
                j = 2
                Do While j < i - 1
                    Dim k As Byte = g(j)
                    If k = 0 Then
                        Exit Do
                    End If

                    If k <> 255 Then
                        Return False
                    End If

                    j += 1
                Loop

                If j >= i - 1 Then
                    Return False
                End If
                j += 1

                Dim n As Integer = i - j
                If n <> 34 Then
                    Return False
                End If

                If g(j + 13) <> 5 Then
                    Return False
                End If
                g(j + 13) = 0

                If Not BytesMatch(g, j, CType(_signaturePrefix, Byte()), 0, 18) Then
                    Return False
                End If

                Return BytesMatch(g, j + 18, a, 0, 16)
            End Function

            Public Function VerifySignatureData(a As Byte(), b As Byte()) As Boolean
                Dim e As Byte() = CType(ComputeHash(a), Byte())
                Return VerifyHashSignature(e, b)
            End Function

            Public Overrides Function EncryptValue(a As Byte()) As Byte()
                Return PadAndEncrypt(a)
            End Function

            Public Overrides Function DecryptValue(a As Byte()) As Byte()
                Return DecryptAndUnpad(a)
            End Function

            Public Overrides ReadOnly Property KeyExchangeAlgorithm As String
                Get
                    Return DirectCast(GetString(312084), String)
                End Get
            End Property

            Public Overrides ReadOnly Property SignatureAlgorithm As String
                Get
                    Return DirectCast(GetString(312118), String)
                End Get
            End Property

            Public Overrides Property KeySize As Integer
                Get
                    Return _keySizeBytes * 8
                End Get
                Set(a As Integer)
                    Throw New ArgumentException()
                End Set
            End Property

        End Class
    End Class
#Enable Warning IDE0044 ' Make field readonly
#Enable Warning IDE1006 ' Naming Styles
#Enable Warning IDE0052 ' Remove unread private members
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
End Namespace
