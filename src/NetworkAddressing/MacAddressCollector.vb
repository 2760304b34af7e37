' Builds one entry per network interface from its physical address, then a combined entry whose
' address is the concatenation of every entry's Text form. The combined entry's Hash seeds VB's
' Rnd generator, so RandomId returns the same bytes for the same set of addresses. The numbered
' constructor instead creates blank entries for a caller to fill through Text. CombineAddresses
' must then run before CurrentEntry or RandomId is read, because that constructor leaves _combined
' unset.
Imports System.Net.NetworkInformation

Namespace NetworkAddressing
    Friend Class MacAddressCollector
        ''' <summary>
        ''' These fields are declared without a type, so they are Object and calls on them are
        ''' late-bound.
        ''' </summary>
        Private _entries
        Private _combined

        Public Sub New()
            Dim AllNetWorkCards As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()
            Dim str As String = ""
            _entries = New AddressEntry(AllNetWorkCards.Length - 1) {}

            For i As Integer = 0 To AllNetWorkCards.Length - 1
                ' Each interface's address string is stored with the IsHasValue format. What gets
                ' appended to str is the entry's Text form, not the raw address.
                _entries(i) = New AddressEntry(AllNetWorkCards(i).GetPhysicalAddress().ToString(), AddressEntry.AddressFormat.IsHasValue)
                str += _entries(i).Text
            Next

            ' The combined entry uses IsNothing, so its Label is an empty string.
            _combined = New AddressEntry(str, AddressEntry.AddressFormat.IsNothing)
        End Sub

        ''' <summary>
        ''' A number of 0 gives an empty array.
        ''' </summary>
        Public Sub New(number As Integer)
            _entries = New AddressEntry(number - 1) {}

            For i As Integer = 0 To number - 1
                _entries(i) = New AddressEntry()
            Next
        End Sub

        Public ReadOnly Property Entries() As AddressEntry()
            Get
                Return _entries
            End Get
        End Property

        ''' <summary>
        ''' Rebuilds the combined entry from the current Text of each entry, in array order, so this
        ''' must run again after any entry changes.
        ''' </summary>
        Public Sub CombineAddresses()
            Dim str As String = ""
            For i As Integer = 0 To _entries.Length - 1
                str += _entries(i).Text
            Next

            _combined = New AddressEntry(str, AddressEntry.AddressFormat.IsNothing)
        End Sub

        Public ReadOnly Property CurrentEntry() As AddressEntry
            Get
                Return _combined
            End Get
        End Property

        Public ReadOnly Property RandomId() As Object
            Get
                Dim allbytes As Byte() = New Byte(16) {}
                ' Calling Rnd with a negative argument and then Randomize with a seed makes the
                ' sequence repeat for an equal seed.
                Rnd(-1)
                Randomize(_combined.Hash)
                For i As Integer = 0 To 15
                    ' Rnd returns a value in [0,1), and CByte rounds half to even. For example,
                    ' 0.5 gives 127.5, which becomes 128.
                    allbytes(i) = CByte(255 * Rnd())
                Next

                Return allbytes
            End Get
        End Property

        Friend Class AddressEntry
            Public Address As Object
            Private _format As AddressFormat

            Enum AddressFormat
                IsHasValue = 0
                IsNothing = 1
            End Enum

            Public Sub New()
            End Sub

            Public Sub New(macText As String, formatKind As AddressFormat)
                Address = macText
                Me._format = formatKind
            End Sub

            Public ReadOnly Property Format As AddressFormat
                Get
                    Return Me._format
                End Get
            End Property

            Public Property Text() As String
                Get
                    ' The getter and the setter both use resource 33012 with CipherUtilities. The
                    ' setter stores its result back into Address.
                    Return EncryptionHelpers.CipherUtilities.EncryptAndGroupHex(Address, CStr(Resources2.ResourceLookup.LBWVlwKjXnk(33012)), Nothing)
                End Get
                Set(value As String)
                    Address = EncryptionHelpers.CipherUtilities.VerifyAndDecryptHex(value, CStr(Resources2.ResourceLookup.LBWVlwKjXnk(33012)), Nothing)
                End Set
            End Property

            Public ReadOnly Property Label() As String
                Get
                    Dim checkSign As AddressFormat = Me._format
                    If checkSign = AddressFormat.IsHasValue Then
                        Return CStr(Resources2.ResourceLookup.LBWVlwKjXnk(310408))
                    End If

                    Return ""
                End Get
            End Property

            Public ReadOnly Property Hash() As Integer
                Get
                    ' Computed from Address on every read. RandomId relies on this value as its
                    ' seed.
                    Return EncryptionHelpers.CipherUtilities.Crc32OfString(Address)
                End Get
            End Property

            Public ReadOnly Property HexHash() As String
                Get
                    ' Pads the result to at least eight characters, so "12345" becomes "00012345".
                    Return Math.Abs(Hash).ToString(CStr(Resources2.ResourceLookup.LBWVlwKjXnk(57636))).PadLeft(8, "0"c)
                End Get
            End Property
        End Class
    End Class
End Namespace
