Namespace My.Resources
    ''' <summary>
    ''' The XML fragments Buffer.toXML puts around its values. The resource file that
    ''' held them is not in the tree; the tags follow Station.toXML's element style.
    ''' </summary>
    Friend Module Constants
        Friend ReadOnly Property XML_BUFFER_START As String = "<Buffer><ID>"
        Friend ReadOnly Property XML_BUFFER_START_CLOSE As String = "</ID><PredecessorStationID>"
        Friend ReadOnly Property XML_BUFFER_SUCCESSORSTATION_ID_START_CLOSE As String = "</PredecessorStationID><SuccessorStationID>"
        Friend ReadOnly Property XML_BUFFER_SPACES_START_CLOSE As String = "</SuccessorStationID><BufferSpaces>"
        Friend ReadOnly Property XML_BUFFER_VERTICALOFFSETPOSITION_START_CLOSE As String = "</BufferSpaces><VerticalOffsetPosition>"
        Friend ReadOnly Property XML_BUFFER_VERTICALOFFSETPOSITION_END_CLOSE As String = "</VerticalOffsetPosition></Buffer>"
    End Module
End Namespace
