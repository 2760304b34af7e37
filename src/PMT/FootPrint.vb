' Fingerprints the machine from the physical addresses of its network interfaces, one Toe per
' interface. A summary Toe holds the concatenated EncryptedToe strings of all Toes, and its
' GetCrc32 checksum seeds a repeatable random sequence that Seed turns into bytes. The
' parameterless constructor reads the live interfaces and builds the summary at once. The count
' constructor creates blank Toes, which callers fill and then follow with Refresh before reading
' Summary or Seed.
Namespace PMT
Class FootPrint

    Friend Class Toe
        Public Value
        Private m_Type As ToeType

        Friend Enum ToeType

            Network = 0
            FootPrintSummery = 1

        End Enum


        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(newValue As String, newType As ToeType)
            MyBase.New()
            Me.Value = newValue
            Me.m_Type = newType
        End Sub

        Public ReadOnly Property Type As ToeType
            Get
                Return Me.m_Type
            End Get
        End Property

        Public Property EncryptedToe As String
            Get
                ' Value goes through GanttEncryption with the resource key UK; the setter applies
                ' the reverse call, so assigning a stored encrypted string restores Value.
                Return GanttEncryption.ProtectString(Me.Value, My.Resources.Resource.UK, Nothing)
            End Get
            Set(value As String)
                Me.Value = GanttEncryption.UnprotectString(value, My.Resources.Resource.UK, Nothing)
            End Set
        End Property


        Public ReadOnly Property SType As String
            Get
                Dim retval As String
                Select Case Me.m_Type
                    Case FootPrint.Toe.ToeType.Network
                        retval = My.Resources.Resource.Network
                    Case Else
                        retval = ""
                End Select
                Return retval
            End Get
        End Property

        Public ReadOnly Property CheckSum As Integer
            Get
                Return GanttEncryption.GetCrc32(Me.Value)
            End Get
        End Property

        Public ReadOnly Property SCheckSum As String
            Get
                ' The absolute checksum is formatted with the DECIMAL_8 resource format and
                ' left-padded with zeros to at least eight characters; Math.Abs throws
                ' OverflowException for Integer.MinValue.
                Return Math.Abs(Me.CheckSum).ToString(My.Resources.Resource.DECIMAL_8).PadLeft(8, "0"c)
            End Get
        End Property

    End Class

    Private m_Toes

    Private m_Summery

    Public Sub New()
        MyBase.New()

        Dim networkCards As Net.NetworkInformation.NetworkInterface()
        networkCards = Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces

        Dim thisValue As String
        thisValue = ""

        Me.m_Toes = New Toe(networkCards.Length - 1) {}

        For counter = 0 To networkCards.Length - 1
            Me.m_Toes(counter) = New Toe(networkCards(counter).GetPhysicalAddress.ToString, Toe.ToeType.Network)
            thisValue &= CType(Me.m_Toes(counter), Toe).EncryptedToe
        Next

        Me.m_Summery = New Toe(thisValue, Toe.ToeType.FootPrintSummery)

    End Sub

    Public Sub New(nicCount As Integer)
        MyBase.New()

        Me.m_Toes = New Toe(nicCount - 1) {}

        For counter = 0 To nicCount - 1
            Me.m_Toes(counter) = New Toe()
        Next

    End Sub

    Public ReadOnly Property Toes As Toe()
        Get
            Return Me.m_Toes
        End Get
    End Property

    Public Sub Refresh()


        Dim thisValue As String

        Dim networkCount As Integer
        Dim maxOrd As Integer
        thisValue = ""

        maxOrd = CType(Me.m_Toes, Array).Length - 1
        networkCount = 0
        Do While networkCount <= maxOrd
            thisValue &= CType(Me.m_Toes(networkCount), Toe).EncryptedToe
            networkCount += 1
        Loop

        ' Rebuilds the summary from the current Toes, so it must run after Toes are set through
        ' EncryptedToe, or Summary and Seed still reflect the old values.
        Me.m_Summery = New Toe(thisValue, Toe.ToeType.FootPrintSummery)

    End Sub

    Public ReadOnly Property Summary As Toe
        Get
            Return CType(Me.m_Summery, Toe)
        End Get
    End Property

    Public ReadOnly Property Seed
        Get
            Dim returnValue As Byte()
            ' An upper bound of 16 gives 17 bytes; the loop below sets indices 0 to 15, leaving
            ' the last one at zero.
            ReDim returnValue(16)

            Dim counter As Integer
            ' Rnd(-1) followed by Randomize with a number makes the sequence repeatable, so the
            ' same summary checksum always yields the same bytes.
            Rnd(-1)
            Randomize(CType(Me.m_Summery, Toe).CheckSum)
            For counter = 0 To 15
                ' Rnd is in [0, 1); for example 0.5 gives 127.5, which CByte rounds to 128.
                returnValue(counter) = CByte(255 * Rnd())
            Next

            Return returnValue
        End Get

    End Property

End Class
End Namespace
