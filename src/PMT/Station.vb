Namespace PMT
''' <summary>
''' Represents a Station in the network
''' </summary>
Partial Public Class Station
    ''' <summary>
    ''' Creates a PMT-Station
    ''' </summary>
    ''' <param name="ServiceRate">The service rate or gross processing speed without Downtimes</param>
    ''' <param name="CoefficientOfVariation">The coefficient of variation of the service time distribution</param>
    ''' <param name="MeanTimeToFailure">The mean time to failure</param>
    ''' <param name="MeanTimeToRepair">The mean time to repair</param>
    ''' <param name="CoefficientOfVariationOfMTTR">The coefficient of variation of the repair time distribution</param>
    ''' <param name="DefectQuota">The defectQuota to construct a defect controlled downtime (only for evaluation purposes)</param>
    ''' <param name="IsControlStation">Defines the Station as a control station</param>
    ''' <param name="Name">Every Station needs a name, which is hopefully unique</param>
    ''' <param name="ID">ID to make stations better recognizable</param>
    ''' <param name="Position">The position of the station in the chart(used as reference by the buffers</param>
    Public Sub New(ServiceRate As Decimal, CoefficientOfVariation As Decimal, MeanTimeToFailure As Decimal, MeanTimeToRepair As Decimal, CoefficientOfVariationOfMTTR As Decimal, DefectQuota As Decimal, IsControlStation As Boolean, Name As String, ID As Integer, Position As Point)
        Me.Position = Position
        ' ID has no setter, so it is fixed here for the station's lifetime.
        Me.ID = ID
        Me.ServiceRate = ServiceRate
        Me.CoefficientOfVariation = CoefficientOfVariation
        Me.MeanTimeToFailure = MeanTimeToFailure
        Me.MeanTimeToRepair = MeanTimeToRepair
        Me.CoefficientOfVariationOfRepairTime = CoefficientOfVariationOfMTTR
        Me.DefectQuota = DefectQuota
        Me.IsControlStation = IsControlStation
        Me.Name = Name
    End Sub
    ''' <summary>
    ''' The Name of a Station. It is hopefully a unique name of the station in the network
    ''' </summary>
    ''' <returns>The name</returns>
    Public Property Name As String
    ''' <summary>
    ''' The ID of a standard. It acts as an ID that makes stations better recognizable in big networks.
    ''' </summary>
    ''' <returns>The ID </returns>
    Public ReadOnly Property ID As Integer
    ''' <summary>
    ''' The position of the station in the chart.
    ''' This property is used to calculate the buffers locations
    ''' </summary>
    ''' <returns>The position of the station</returns>
    Public Property Position As Point
    ''' <summary>
    ''' The service rate of the station when it never breaks down
    ''' </summary>
    ''' <returns>The service rate if the station never breaks down</returns>
    Public Property ServiceRate As Decimal
    ''' <summary>
    ''' The coefficient of variation of the service time distribution
    ''' </summary>
    ''' <returns>The coefficient of variation of the service time distribution</returns>
    Public Property CoefficientOfVariation As Decimal
    ''' <summary>
    ''' The mean time to failure of the station.
    ''' </summary>
    ''' <returns>The mean time to failure</returns>
    Public Property MeanTimeToFailure As Decimal
    ''' <summary>
    ''' The mean time to repair of the station
    ''' </summary>
    ''' <returns>The mean time to repair of the station.</returns>
    Public Property MeanTimeToRepair As Decimal
    ''' <summary>
    ''' The coefficient of variation of the repair time distribution
    ''' </summary>
    ''' <returns>The coefficient of variation of the time to repair distribution</returns>
    Public Property CoefficientOfVariationOfRepairTime As Decimal
    ''' <summary>
    ''' Returns the availability (up time ratio) of the station
    ''' </summary>
    ''' <returns>The availability</returns>
    Public ReadOnly Property Availability As Decimal
        Get
            'Check if there are any break downs
            If (Me.MeanTimeToFailure > 0 Or Me.MeanTimeToRepair > 0) Then
                ' With MTTF 90 and MTTR 10 this gives 0.9. A station with MTTF 0 and a positive
                ' MTTR gets 0.
                Return (Me.MeanTimeToFailure / (Me.MeanTimeToFailure + Me.MeanTimeToRepair))
            Else
                ' When both times are zero the station never breaks down, and returning 1 avoids
                ' dividing by zero.
                Return 1
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns The modified service rate of the station which considers breakdowns
    ''' </summary>
    ''' <returns>The modified service rate</returns>
    Public ReadOnly Property ModifiedServiceRate As Decimal
        Get
            ' Requiring both times to be positive keeps the division by MeanTimeToFailure defined.
            If Me.Availability < 1 And Me.MeanTimeToFailure > 0 And Me.MeanTimeToRepair > 0 Then
                ' This equals ServiceRate * Availability. With rate 10, MTTF 90 and MTTR 10 the
                ' result is 10 / (1 + 1/9) = 9.
                Return Me.ServiceRate / (1 + (Me.MeanTimeToRepair / Me.MeanTimeToFailure))
            Else
                Return Me.ServiceRate
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns the modified coefficient of variation of the station which considers breakdowns (cv_r)
    ''' </summary>
    ''' <returns>The modified coefficient of variation</returns>
    Public ReadOnly Property ModifiedCoefficientOfVariation As Decimal
        Get
            If Me.Availability < 1 And Me.MeanTimeToFailure > 0 And Me.MeanTimeToRepair > 0 Then
                ' This is computed in Double through Math and converted back to Decimal. With cv
                ' 1, rate 10, MTTF 90, MTTR 10 and repair cv 1, it gives sqrt(1 + 900 * 2 / 100) =
                ' sqrt(19), about 4.36.
                Return Math.Sqrt(Math.Pow(CoefficientOfVariation, 2) + (MeanTimeToFailure * ServiceRate) * (Math.Pow(CoefficientOfVariationOfRepairTime, 2) + 1) / (Math.Pow(1 + (MeanTimeToFailure / MeanTimeToRepair), 2)))
            Else
                Return Me.CoefficientOfVariation
            End If
        End Get
    End Property
    ''' <summary>
    ''' The defect quota of a station is used to build a defect controlled downtime of the server -> It stops the downtime if there were enough defects at this station
    ''' It don't has any real world use. This code was only used for evaluation purposes
    ''' </summary>
    ''' <returns>The defect quota</returns>
    Public Property DefectQuota As Decimal
    ''' <summary>
    ''' Returns if the station is a control station or a normal station
    ''' </summary>
    ''' <returns>If the station is a control station</returns>
    Public Property IsControlStation As Boolean
    ''' <summary>
    ''' Returns the defect parts that are lost at the station
    ''' </summary>
    Public ReadOnly Property DefectPartsAtThisStation As Decimal
        Get
            'We get the information from all predecessors of items that do come from each predecessor and could arrive at this station. At the end we just take the remaining items
            If Me.PredecessorStations.Count <> 0 Then
                ' Each non-control predecessor passes on its own share of defective parts, and a
                ' control predecessor passes on none. With a quota of 0.1 and one non-control
                ' predecessor at 0.2 the result is 1 - 0.9 * 0.8 = 0.28.
                Dim defects As Decimal = 1 - Me.DefectQuota
                Dim otherPredecessor As Station
                For Each otherPredecessor In Me.PredecessorStations
                    If Not otherPredecessor.IsControlStation Then
                        ' This recursion ends only because predecessor chains are acyclic, which
                        ' addSuccessor enforces by refusing links that would close a cycle. The
                        ' value is recomputed on every read.
                        defects *= (1 - otherPredecessor.DefectPartsAtThisStation)
                    End If
                Next
                Return 1 - defects
            End If
            Return Me.DefectQuota
        End Get
    End Property
    ''' <summary>
    ''' Returns if the station scraps parts
    ''' </summary>
    ''' <returns>If the station scraps parts</returns>
    Public ReadOnly Property Scrapping As Decimal
        Get
            ' Only control stations scrap parts, and they remove everything accumulated upstream
            ' as well as their own share.
            If Me.IsControlStation Then Return Me.DefectPartsAtThisStation
            Return 0
        End Get
    End Property
    ''' <summary>
    ''' Returns the lowest free vertical Offset Position of a Station (from the point of view of the predecessors)
    ''' </summary>
    ''' <returns>The lowest free vertical offset position of a Station considering the in going arcs</returns>
    Public ReadOnly Property FreeVerticalOffsetPosition As Integer
        Get
            'Offset of the arc of the item
            Dim nextFree As Object = CType(16.0, Short)
            ' Slots start at 16 and are 32 apart. With incoming buffers at 16 and then 48, the
            ' result is 80. A single pass over the buffers in dictionary order assumes they are
            ' met in ascending offset order.
            For Each b In predecessorLinks.Values
                If b.VerticalOffsetPosition >= nextFree Then
                    nextFree = b.VerticalOffsetPosition + CType(16.0, Short) + 16
                End If
            Next
            Return CInt(nextFree)
        End Get
    End Property

#Region "ArcPoints"
    'All stations I am a predecessor of
    Private successorLinks As New Dictionary(Of Station, Buffer)
    'All stations I am a successor of
    Private predecessorLinks As New Dictionary(Of Station, Buffer)
    Public ReadOnly Property SuccessorBuffers As List(Of Buffer)
        Get
            ' A new list is returned each time, so changing it does not alter the station's links.
            Dim successorList As New List(Of Buffer)

            For Each buff In Me.successorLinks.Values
                successorList.Add(buff)
            Next

            Return successorList
        End Get
    End Property
    Public ReadOnly Property PredecessorBuffers As List(Of Buffer)
        Get
            Dim successorList As New List(Of Buffer)

            For Each buff In Me.predecessorLinks.Values
                successorList.Add(buff)
            Next

            Return successorList
        End Get
    End Property
    Public ReadOnly Property SuccessorStations As List(Of Station)
        Get
            Dim successorList As New List(Of Station)

            For Each otherStation In Me.successorLinks.Keys
                successorList.Add(otherStation)
            Next

            Return successorList
        End Get
    End Property
    Public ReadOnly Property PredecessorStations As List(Of Station)
        Get
            Dim successorList As New List(Of Station)

            For Each otherStation In Me.predecessorLinks.Keys
                successorList.Add(otherStation)
            Next

            Return successorList
        End Get
    End Property

    ''' <summary>
    ''' Returns the location where the predecessors should place a buffer before the given successor station
    ''' </summary>
    ''' <param name="s">The successor who should get the information of the predecessor</param>
    ''' <returns>The buffer which determines the information for this successor</returns>
    Public Function getBufferBeforeSuccessorStation(s As Station) As Buffer
        ' Returns Nothing when the given station is not a direct successor.
        If Me.successorLinks.ContainsKey(s) Then
            Return Me.successorLinks(s)
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns the buffer containing the information that comes from the given predecessor before this station
    ''' </summary>
    ''' <param name="s">The predecessor which should get the information to me (this station)</param>
    ''' <returns>The buffer containing this information</returns>
    Public Function getBufferAfterPredecessorStation(s As Station) As Buffer
        ' Returns Nothing when the given station is not a direct predecessor.
        If Me.predecessorLinks.ContainsKey(s) Then
            Return Me.predecessorLinks(s)
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Adds a successor with a given buffer which should get the buffer as the location to fetch the flow. The information of flows should be handled by the predecessor
    ''' </summary>
    ''' <param name="SuccessorStation">The successor station which should get the buffer as the location to build his flow from</param>
    ''' <param name="NewBufferID">The ID of the new buffer</param>
    Public Function addSuccessor(ByRef SuccessorStation As Station, NewBufferID As Integer) As Buffer
        Dim newBuff As Buffer
        Dim offsetPosition As Integer
        ' A second link to the same successor is refused with an error dialog, and Nothing is
        ' returned.
        If Me.successorLinks.ContainsKey(SuccessorStation) Then
            MessageBox.Show(GetResourceString(295950), GetResourceString(296182), MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions), False)
            Return Nothing
        End If
        'Search all stations that can be reached from the successor to prevent a cycle
        Dim openStations As New Stack(Of Station)
        Dim visitedStations As New List(Of Station)
        ' Linking a station to itself is caught here too, because this station is visited on the
        ' first pass.
        openStations.Push(SuccessorStation)
        Dim currentStation As Station
        ' Depth-first walk from the new successor along successor buffers. If this station is
        ' reachable, the new link would close a cycle. The walk stops as soon as this station has
        ' been visited.
        While openStations.Count > 0 And Not visitedStations.Contains(Me)
            currentStation = openStations.Pop()
            For Each buff As Buffer In currentStation.SuccessorBuffers
                ' Stations already queued or visited are skipped, so each station is expanded at
                ' most once.
                If Not openStations.Contains(buff.SuccessorStation) And Not visitedStations.Contains(buff.SuccessorStation) Then
                    openStations.Push(buff.SuccessorStation)
                End If
            Next
            visitedStations.Add(currentStation)
        End While
        If visitedStations.Contains(Me) Then
            MessageBox.Show(GetResourceString(295754), GetResourceString(295912), MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions), False)
            Return Nothing
        End If
        ' The offset is taken before the new buffer is registered, so it does not collide with the
        ' successor's existing incoming buffers.
        offsetPosition = SuccessorStation.FreeVerticalOffsetPosition
        newBuff = New Buffer(SuccessorStation, Me, 2, NewBufferID, offsetPosition)
        ' The link is recorded on both stations. Both dictionaries must stay in step for the
        ' buffer and station lists to agree.
        Me.successorLinks.Add(SuccessorStation, newBuff)
        SuccessorStation.addPredecessorStation(Me, newBuff)
        Return newBuff
    End Function
    ''' <summary>
    ''' Adds a successor with a given buffer and registers this station as predecessor of the given successor
    ''' </summary>
    ''' <param name="SuccessorStation">The successor which gets the information from the station this calls</param>
    ''' <param name="SuccessorBuffer">The buffer which stores the 'flow value'</param>
    Public Sub addSuccessorWithGivenBuffer(ByRef SuccessorStation As Station, ByRef SuccessorBuffer As Buffer)
        ' Unlike addSuccessor, this runs no duplicate or cycle check. An existing entry on either
        ' side is kept, and the given buffer is ignored for that side.
        Me.addSuccessorStation(SuccessorStation, SuccessorBuffer)
        SuccessorStation.addPredecessorStation(Me, SuccessorBuffer)
    End Sub
    ''' <summary>
    ''' Adds a predecessor to Me given buffer -> Information that gets me from the predecessor which arrive at this station before
    ''' </summary>
    ''' <param name="a">The given predecessor station </param>
    ''' <param name="b">The buffer containing the information</param>
    Private Sub addPredecessorStation(ByRef a As Station, ByRef b As Buffer)
        If Not Me.predecessorLinks.ContainsKey(a) Then
            Me.predecessorLinks.Add(a, b)
        End If
    End Sub
    ''' <summary>
    ''' Adds a successor to Me which gets his information from a given buffer
    ''' </summary>
    ''' <param name="a">The given successor station </param>
    ''' <param name="b">The buffer containing the information for the given successor</param>
    Private Sub addSuccessorStation(ByRef a As Station, ByRef b As Buffer)
        If Not Me.successorLinks.ContainsKey(a) Then
            Me.successorLinks.Add(a, b)
        End If
    End Sub
    ''' <summary>
    ''' Removes a successor from Me
    ''' </summary>
    ''' <param name="SuccessorStation">The successor to remove</param>
    Public Sub removeSuccessorNOTFORDIRECTDISCONNECTIONUSE(ByRef SuccessorStation As Station)
        ' Only this side of the link is removed. The successor still lists this station as a
        ' predecessor, so the matching removal on the other station is needed as well.
        Me.successorLinks.Remove(SuccessorStation)
    End Sub
    ''' <summary>
    ''' Removes a predecessor from me
    ''' </summary>
    ''' <param name="PredecessorStation">The station which should be removed as a predecessor from me</param>
    Public Sub removePredecessorNOTFORDIRECTDISCONNECTIONUSE(ByRef PredecessorStation As Station)
        ' Only this side of the link is removed. The predecessor still lists this station as a
        ' successor, so the matching removal on the other station is needed as well.
        Me.predecessorLinks.Remove(PredecessorStation)
    End Sub
#End Region

    ''' <summary>
    ''' Turns a standard into a xml-formated code
    ''' </summary>
    ''' <returns>the standard in xm format</returns>
    Public Function toXML() As String
        ' Numbers are written with the current culture's ToString, so the decimal separator
        ' follows that culture. Name is escaped for XML.
        Return ("<Item>" + "<ID>" + Me.ID.ToString + "</ID>" + "<Name>" + System.Security.SecurityElement.Escape(Me.Name) + "</Name><ServiceRate>" + Me.ServiceRate.ToString + "</ServiceRate><CoefVarSerTime>" + Me.CoefficientOfVariation.ToString + "</CoefVarSerTime><MTTF>" + Me.MeanTimeToFailure.ToString + "</MTTF><MTTR>" + Me.MeanTimeToRepair.ToString + "</MTTR><CoefVarRepTime>" + Me.CoefficientOfVariationOfRepairTime.ToString + "</CoefVarRepTime><DefectQuota>" + Me.DefectQuota.ToString + "</DefectQuota><isControlStation>" + Me.IsControlStation.ToString + "</isControlStation><Position>" + "<X>" + Me.Position.X.ToString + "</X>" + "<Y>" + Me.Position.Y.ToString + "</Y>" + "</Position>" + "</Item>")
    End Function

    Private Shared Function GetResourceString(id As Integer) As String
        Return CStr(StringResources.IndexLookup.LBWVlwKjXnk(id))
    End Function
End Class
End Namespace
