' Buffer represents a link between a predecessor and a successor Station, with an ID, a number of
' spaces and a vertical offset. The constructor stores both station references, and the properties
' expose or replace them. removeConnection and toXML both read the two stored stations, so both
' must be set before either method is called.
Namespace PMT
Partial Public Class Buffer

#Region "Fields"

    Private _bufferID As Integer
    Private _space As Integer
    Private _successorStation As Station
    Private _predecessorStation As Station
    Private _verticalOffsetPosition As Integer

#End Region ' Fields

#Region "Constructors"

    ''' <summary>
    ''' Note the argument order: successor first, then predecessor. ByRef changes nothing here,
    ''' because the parameters are only copied into fields and never reassigned.
    ''' </summary>
    Public Sub New(ByRef SuccessorStation As Station, ByRef PredecessorStation As Station, ByVal BufferSpaces As Integer, ByVal BufferID As Integer, ByVal VerticalOffsetPosition As Integer)

        Me._successorStation = SuccessorStation
        Me._predecessorStation = PredecessorStation
        Me._bufferID = BufferID
        Me._space = BufferSpaces
        Me._verticalOffsetPosition = VerticalOffsetPosition

    End Sub

#End Region ' Constructors

#Region "Properties"

    Public ReadOnly Property ID As Integer
        Get
            Return _bufferID
        End Get
    End Property

    Public Property VerticalOffsetPosition As Integer
        Get
            Return _verticalOffsetPosition
        End Get
        Set(value As Integer)
            _verticalOffsetPosition = value
        End Set
    End Property

    Public Property BufferSpaces As Integer
        Get
            Return _space
        End Get
        Set(value As Integer)
            _space = value
        End Set
    End Property

    Public Property SuccessorStation As Station
        Get
            Return _successorStation
        End Get
        Set(value As Station)
            _successorStation = value
        End Set
    End Property

    Public Property PredecessorStation As Station
        Get
            Return _predecessorStation
        End Get
        Set(value As Station)
            _predecessorStation = value
        End Set
    End Property

#End Region ' Properties

#Region "Methods"

    ''' <summary>
    ''' Passes each end station to the other's removal method, so the link is dropped on both sides.
    ''' The buffer still holds its own references afterwards. A Nothing station causes a
    ''' NullReferenceException.
    ''' </summary>
    Public Sub removeConnection()
        Me._successorStation.removePredecessorNOTFORDIRECTDISCONNECTIONUSE(Me._predecessorStation)
        Me._predecessorStation.removeSuccessorNOTFORDIRECTDISCONNECTIONUSE(Me._successorStation)
    End Sub

    ''' <summary>
    ''' Exports the buffer as XML-String.
    ''' </summary>
    ''' <returns>A string in XML format that can be processed by an XML-parser.
    ''' </returns>
    Public Function toXML() As String
        ' Alternates resource fragments with values in a fixed order: ID, predecessor ID,
        ' successor ID, spaces, offset. The fragments supply all the tag text.
        Return My.Resources.Constants.XML_BUFFER_START & ID.ToString() & My.Resources.Constants.XML_BUFFER_START_CLOSE & PredecessorStation.ID.ToString() & My.Resources.Constants.XML_BUFFER_SUCCESSORSTATION_ID_START_CLOSE & SuccessorStation.ID.ToString() & My.Resources.Constants.XML_BUFFER_SPACES_START_CLOSE & Me.BufferSpaces.ToString() & My.Resources.Constants.XML_BUFFER_VERTICALOFFSETPOSITION_START_CLOSE & Me.VerticalOffsetPosition.ToString() & My.Resources.Constants.XML_BUFFER_VERTICALOFFSETPOSITION_END_CLOSE
    End Function

#End Region ' Methods

End Class
End Namespace
