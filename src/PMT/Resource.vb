' Models one resource row of the diagram: its display state, a growable array of operations, a
' list of time spans sorted on demand, and step-shaped load and capacity series. ComputeGeometry
' is the central routine. It sorts the time spans after an addition and has each operation
' recompute against them. In the Loads view without custom data, it rebuilds the load and capacity
' series from the operations and spans. It then merges both series, optionally clipped to a
' window, into the outline arrays and the _maxValue that drawing code reads from the Friend
' fields. AddTimeSpan and ComputeGeometry share the bChanged flag, so spans must be added before
' the next ComputeGeometry call for them to be sorted and applied.
Option Explicit On
Option Strict On

Namespace PMT
Public Class Resource
    Private TagValue As Object = Nothing

    Public Property Tag() As Object
        Get
            Return TagValue
        End Get
        Set(ByVal Value As Object)
            TagValue = Value
        End Set
    End Property

    Private CaptionValue As String = ""

    ''' <summary>
    ''' Returns Key whenever no caption is set; Len treats Nothing as length 0, so a Nothing caption
    ''' also falls back to Key.
    ''' </summary>
    Public Property Caption() As String
        Get
            If Len(CaptionValue) <> 0 Then
                Return CaptionValue
            Else
                Return KeyValue
            End If
        End Get
        Set(ByVal Value As String)
            CaptionValue = Value
        End Set
    End Property

    Private IndexValue As Short = -1

    Public Property Index() As Short
        Get
            Return IndexValue
        End Get
        Set(ByVal Value As Short)
            IndexValue = Value
        End Set
    End Property

    ''' <summary>
    ''' CShort throws an OverflowException when a is outside the Short range; the ByRef argument is
    ''' only read.
    ''' </summary>
    Friend Sub SetIndex(ByRef a As Integer)
        IndexValue = CShort(a)
    End Sub

    Private VisibleValue As Boolean = True

    Friend Property Visible() As Boolean
        Get
            Return VisibleValue
        End Get
        Set(ByVal Value As Boolean)
            VisibleValue = Value
        End Set
    End Property

    Private FixedValue As Boolean = False

    Public Property Fixed() As Boolean
        Get
            Return FixedValue
        End Get
        Friend Set(ByVal Value As Boolean)
            FixedValue = Value
        End Set
    End Property

    Private SelectedValue As Boolean = False

    Public Property Selected() As Boolean
        Get
            Return SelectedValue
        End Get
        Friend Set(ByVal Value As Boolean)
            SelectedValue = Value
        End Set
    End Property

    Private KeyValue As String = ""

    Public Property Key() As String
        Get
            Return KeyValue
        End Get
        Set(ByVal Value As String)
            ' The public setter trims the key, while SetKey below stores it unchanged.
            KeyValue = Value.Trim()
        End Set
    End Property

    Friend Sub SetKey(ByVal Value As String)
        KeyValue = Value
    End Sub

    ''' <summary>
    ''' Starts with 21 slots (upper bound 20); only the first _operationCount entries are live, and
    ''' the rest are Nothing.
    ''' </summary>
    Friend _operations(20) As Operation
    Friend _operationCount As Integer = 0


#Region "Metody i właściwości dotyczące przedziałów czasowych"

    ''' <summary>
    ''' Holds ten entries at first; AddTimeSpan grows it by ten slots at a time, and only the first
    ''' TimeSpanCountValue entries are valid.
    ''' </summary>
    Private TimeSpanArray(9) As TimeSpan
    Private TimeSpanCountValue As Integer = 0
    ''' <summary>
    ''' AddTimeSpan sets this to False and ComputeGeometry sets it to True after sorting, so True
    ''' means the spans have been sorted since the last addition.
    ''' </summary>
    Private bChanged As Boolean

    Default Public ReadOnly Property TimeSpan(ByVal index As Integer) As TimeSpan
        Get
            ' An out-of-range index returns Nothing instead of throwing.
            If index < 0 Or index >= TimeSpanCountValue Then
                Return Nothing
            Else
                Return TimeSpanArray(index)
            End If
        End Get
    End Property

    Public ReadOnly Property TimeSpanCount() As Integer
        Get
            Return TimeSpanCountValue
        End Get
    End Property

    ''' <summary>
    ''' Metoda umożliwia dodanie przedziału czasowego produktywnego.
    ''' </summary>
    Public Function AddTimeSpan(ByVal StartPeriod As Double, ByVal EndPeriod As Double, ByVal productiveTimeSpan As Boolean) As TimeSpan
        ' The array is full once the count passes the upper bound; for example, with 10 entries
        ' and UBound 9, the array is grown to upper bound 19.
        If TimeSpanCountValue > UBound(TimeSpanArray) Then
            ReDim Preserve TimeSpanArray(UBound(TimeSpanArray) + 10)
        End If

        TimeSpanArray(TimeSpanCountValue) = New TimeSpan

        With TimeSpanArray(TimeSpanCountValue)
            .StartPeriod = StartPeriod
            .EndPeriod = EndPeriod
            .Productive = productiveTimeSpan
        End With
        TimeSpanCountValue += 1

        ' Clears the sorted state so the next ComputeGeometry sorts the spans and recalculates the
        ' operations against them.
        bChanged = False

        Return TimeSpanArray(TimeSpanCountValue - 1)
    End Function

    ''' <summary>
    ''' Sorts in place by StartPeriod over the inclusive index range left..right, using a quicksort
    ''' with the middle element as pivot. It is not stable, so spans with equal starts may swap
    ''' order.
    ''' </summary>
    Private Sub SortTimeSpans(ByRef ResTimeSpans() As TimeSpan, ByRef left As Integer, ByRef right As Integer)
        Dim x As Double, tmpTimeSpan As TimeSpan
        Dim i As Integer, j As Integer

        i = left
        j = right
        x = ResTimeSpans((left + right) \ 2).StartPeriod

        Do Until i > j
            ' The i < right and j > left limits keep both scans inside the range being sorted.
            Do While ResTimeSpans(i).StartPeriod < x And i < right
                i = i + 1
            Loop
            Do While x < ResTimeSpans(j).StartPeriod And j > left
                j = j - 1
            Loop

            ' Once the indices have not crossed, the two out-of-place entries are swapped and both
            ' scans move past them.
            If i <= j Then
                tmpTimeSpan = ResTimeSpans(i)
                ResTimeSpans(i) = ResTimeSpans(j)
                ResTimeSpans(j) = tmpTimeSpan
                i = i + 1
                j = j - 1
            End If
        Loop

        If left < j Then SortTimeSpans(ResTimeSpans, left, j)
        If i < right Then SortTimeSpans(ResTimeSpans, i, right)
    End Sub

#End Region

    ''' <summary>
    ''' Outputs of ComputeGeometry, in which row 0 holds a time and row 1 a value. _maxValue is the
    ''' largest value seen across load, capacity and Lines, for scaling.
    ''' </summary>
    Friend _barCoordinates As Single(,)
    Friend _maxValue As Single
    Friend _profileCoordinates As Single(,)
    Friend _segmentGeometry As Single(,)

    ''' <summary>
    ''' NaN in any parameter means no bound on that side. startPeriod and endPeriod choose the
    ''' window, and lowerLimit and upperLimit further narrow it.
    ''' </summary>
    Friend Sub ComputeGeometry(ByVal startPeriod As Double, ByVal endPeriod As Double, ByVal lowerLimit As Double, ByVal upperLimit As Double)
        Dim i As Short
        Dim op As Operation
        Dim sorted As Boolean
        Dim periodStart As Double, periodEnd As Double
        Dim x As Integer, y As Integer, z As Integer
        Dim merged As Single(,)
        Dim lastLoad As Single, lastCapacity As Single
        Dim barIndex As Integer, profileIndex As Integer, segmentIndex As Integer
        Dim capacityDone As Boolean, loadDone As Boolean
        Dim capacityPoints As Double(,), loadPoints As Double(,)
        Dim pointCount As Integer

        sorted = False
        ' Sorting happens only on the first call after AddTimeSpan, and only that call asks the
        ' operations to recalculate their non-productive spans.
        If Not bChanged And TimeSpanCountValue > 0 Then
            SortTimeSpans(TimeSpanArray, 0, TimeSpanCountValue - 1)
            bChanged = True
            sorted = True
        End If

        ' In the Loads view without custom data, the load series is rebuilt with two points per
        ' operation: a step up to its CapacityUsage at StartDate and a drop to 0 at EndDate.
        If ViewTypeValue = ViewTypes.Loads And Not CustomLoadDataValue And _operationCount > 0 Then
            LoadDataValue = New Double(1, _operationCount * 2 - 1) {}
            periodStart = Double.MaxValue
            periodEnd = Double.MinValue
        End If

        For i = 0 To CShort(_operationCount - 1)
            op = _operations(i)
            If sorted Then
                op.CalculateNonProductiveSpans(Me)
            End If
            If ViewTypeValue = ViewTypes.Loads And Not CustomLoadDataValue Then
                LoadDataValue(0, i * 2) = op.StartDate
                LoadDataValue(1, i * 2) = op.CapacityUsage
                LoadDataValue(0, i * 2 + 1) = op.EndDate
                LoadDataValue(1, i * 2 + 1) = 0
                periodStart = Math.Min(op.StartDate, periodStart)
                periodEnd = Math.Min(op.EndDate, periodEnd)
            End If
        Next

        If ViewTypeValue = ViewTypes.Loads And Not CustomLoadDataValue Then
            ' Builds a capacity step series of 2N+1 points: the base Capacity from the start, each
            ' span's own Capacity from its start, and the base again from its end. For example,
            ' base 1 and one span 10–20 at 0.5 give (start,1),(10,0.5),(20,1).
            CapacityDataValue = New Double(1, TimeSpanCountValue * 2) {}
            CapacityDataValue(0, 0) = periodStart
            CapacityDataValue(1, 0) = CapacityValue
            For i = 0 To CShort(TimeSpanCountValue - 1)
                CapacityDataValue(0, i * 2 + 1) = TimeSpanArray(i).StartPeriod
                CapacityDataValue(1, i * 2 + 1) = TimeSpanArray(i).Capacity
                CapacityDataValue(0, i * 2 + 2) = TimeSpanArray(i).EndPeriod
                CapacityDataValue(1, i * 2 + 2) = CapacityValue
            Next
        End If

        _maxValue = 0
        ' Both series are needed; if either is Nothing, the outline arrays keep their previous
        ' contents and only _maxValue is recomputed.
        If LoadDataValue IsNot Nothing And CapacityDataValue IsNot Nothing Then
            x = 0
            y = 0
            z = 0
            ' The merged rows hold the time, capacity, load, min(capacity, load) and max(capacity,
            ' load) for each distinct time in either series.
            merged = New Single(4, LoadDataValue.GetUpperBound(1) + CapacityDataValue.GetUpperBound(1) + 4) {}
            lastLoad = 0
            lastCapacity = 0
            _barCoordinates = New Single(3, 2 * (LoadDataValue.GetUpperBound(1) + CapacityDataValue.GetUpperBound(1) + 2) + 2) {}
            _profileCoordinates = New Single(3, 4 * (LoadDataValue.GetUpperBound(1) + CapacityDataValue.GetUpperBound(1) + 2) + 4) {}
            _segmentGeometry = New Single(7, 2 * (LoadDataValue.GetUpperBound(1) + CapacityDataValue.GetUpperBound(1) + 2) + 2) {}
            barIndex = 0
            profileIndex = 0
            segmentIndex = 0
            capacityDone = False
            loadDone = False
            ' Each copy has two more columns than its source, leaving room for the boundary points
            ' inserted at the window start and end.
            capacityPoints = New Double(1, CapacityDataValue.GetUpperBound(1) + 2) {}
            loadPoints = New Double(1, LoadDataValue.GetUpperBound(1) + 2) {}
            pointCount = 0

            ' Any non-NaN parameter turns on clipping of both series to the window
            ' periodStart..periodEnd.
            If Not Double.IsNaN(startPeriod) Or Not Double.IsNaN(endPeriod) Or Not Double.IsNaN(lowerLimit) Or Not Double.IsNaN(upperLimit) Then
                ' IIf evaluates both of its value arguments, so LoadDataValue must hold at least
                ' one point here even when the bounds are given.
                periodStart = CDbl(IIf(Double.IsNaN(startPeriod), LoadDataValue(0, 0), startPeriod))
                periodStart = CDbl(IIf(Double.IsNaN(lowerLimit), periodStart, Math.Max(periodStart, lowerLimit)))
                periodEnd = CDbl(IIf(Double.IsNaN(endPeriod), LoadDataValue(0, LoadDataValue.GetUpperBound(1)), endPeriod))
                periodEnd = CDbl(IIf(Double.IsNaN(upperLimit), periodEnd, Math.Min(periodEnd, upperLimit)))

                ' Skips load points before the window start, while still letting them raise
                ' _maxValue.
                y = 0
                Do While y <= LoadDataValue.GetUpperBound(1)
                    _maxValue = CSng(Math.Max(_maxValue, LoadDataValue(1, y)))
                    If LoadDataValue(0, y) >= periodStart Then Exit Do
                    y += 1
                Loop

                Do While y <= LoadDataValue.GetUpperBound(1)
                    _maxValue = CSng(Math.Max(_maxValue, LoadDataValue(1, y)))
                    If LoadDataValue(0, y) <= periodEnd Then
                        ' If the first point inside the window is not at its start, a point at
                        ' periodStart is inserted with the previous step's value. For example,
                        ' with points at 0,5,10,15 valued 2,0,3,0 and window 3..12, the result is
                        ' (3,2),(5,0),(10,3), then (12,3) added below.
                        If pointCount = 0 AndAlso periodStart <> LoadDataValue(0, y) Then
                            loadPoints(0, 0) = periodStart
                            If y > 0 Then
                                loadPoints(1, 0) = LoadDataValue(1, y - 1)
                            Else
                                loadPoints(1, 0) = 0
                            End If
                            pointCount = 1
                        End If
                        loadPoints(0, pointCount) = LoadDataValue(0, y)
                        loadPoints(1, pointCount) = LoadDataValue(1, y)
                        pointCount += 1
                        y += 1
                    Else
                        Exit Do
                    End If
                Loop

                ' If no point falls in the window, one point at periodStart carries the step value
                ' in force there.
                If pointCount = 0 Then
                    loadPoints(0, pointCount) = periodStart
                    If y > 0 Then
                        loadPoints(1, pointCount) = LoadDataValue(1, y - 1)
                    Else
                        loadPoints(1, pointCount) = 0
                    End If
                    pointCount += 1
                End If
                ' Closes the series at periodEnd with the last value unless a point already sits
                ' there; either way, pointCount ends as the last valid index.
                If periodEnd = loadPoints(0, pointCount - 1) Then
                    pointCount -= 1
                Else
                    loadPoints(0, pointCount) = periodEnd
                    loadPoints(1, pointCount) = loadPoints(1, pointCount - 1)
                End If
                ReDim Preserve loadPoints(1, pointCount)

                ' Points after the window still count toward _maxValue.
                Do While y <= LoadDataValue.GetUpperBound(1)
                    _maxValue = CSng(Math.Max(_maxValue, LoadDataValue(1, y)))
                    y += 1
                Loop

                ' Clips the capacity series in the same way as the load series.
                x = 0
                pointCount = 0
                Do While x <= CapacityDataValue.GetUpperBound(1)
                    _maxValue = CSng(Math.Max(_maxValue, CapacityDataValue(1, x)))
                    If CapacityDataValue(0, x) >= periodStart Then Exit Do
                    x += 1
                Loop

                Do While x <= CapacityDataValue.GetUpperBound(1)
                    _maxValue = CSng(Math.Max(_maxValue, CapacityDataValue(1, x)))
                    If CapacityDataValue(0, x) <= periodEnd Then
                        If pointCount = 0 AndAlso periodStart <> CapacityDataValue(0, x) Then
                            capacityPoints(0, 0) = periodStart
                            If x > 0 Then
                                capacityPoints(1, 0) = CapacityDataValue(1, x - 1)
                            Else
                                capacityPoints(1, 0) = 0
                            End If
                            pointCount = 1
                        End If
                        capacityPoints(0, pointCount) = CapacityDataValue(0, x)
                        capacityPoints(1, pointCount) = CapacityDataValue(1, x)
                        pointCount += 1
                        x += 1
                    Else
                        Exit Do
                    End If
                Loop

                If pointCount = 0 Then
                    capacityPoints(0, pointCount) = periodStart
                    If x > 0 Then
                        capacityPoints(1, pointCount) = CapacityDataValue(1, x - 1)
                    Else
                        capacityPoints(1, pointCount) = 0
                    End If
                    pointCount += 1
                End If
                If periodEnd = capacityPoints(0, pointCount - 1) Then
                    pointCount -= 1
                Else
                    capacityPoints(0, pointCount) = periodEnd
                    capacityPoints(1, pointCount) = capacityPoints(1, pointCount - 1)
                End If
                ReDim Preserve capacityPoints(1, pointCount)

                Do While x <= CapacityDataValue.GetUpperBound(1)
                    _maxValue = CSng(Math.Max(_maxValue, CapacityDataValue(1, x)))
                    x += 1
                Loop
            Else
                ' Without any bounds, both series are copied whole and trimmed to their exact
                ' size.
                For z = 0 To CapacityDataValue.GetUpperBound(1)
                    capacityPoints(0, z) = CapacityDataValue(0, z)
                    capacityPoints(1, z) = CapacityDataValue(1, z)
                    _maxValue = CSng(Math.Max(_maxValue, CapacityDataValue(1, z)))
                Next
                ReDim Preserve capacityPoints(1, CapacityDataValue.GetUpperBound(1))
                For z = 0 To LoadDataValue.GetUpperBound(1)
                    loadPoints(0, z) = LoadDataValue(0, z)
                    loadPoints(1, z) = LoadDataValue(1, z)
                    _maxValue = CSng(Math.Max(_maxValue, LoadDataValue(1, z)))
                Next
                ReDim Preserve loadPoints(1, LoadDataValue.GetUpperBound(1))
            End If

            z = 0
            y = 0
            x = 0
            ' Walks both step series in time order like a merge. Where only one series has a
            ' point, the other's last value is carried forward. A series that has reached its end
            ' sets its done flag and stays on its last index.
            Do Until capacityDone And loadDone
                If capacityPoints(0, x) = loadPoints(0, y) Then
                    merged(0, z) = CSng(capacityPoints(0, x))
                    merged(1, z) = CSng(capacityPoints(1, x))
                    merged(2, z) = CSng(loadPoints(1, y))
                    merged(3, z) = Math.Min(merged(1, z), merged(2, z))
                    If x < capacityPoints.GetUpperBound(1) Then
                        x += 1
                    Else
                        capacityDone = True
                    End If
                    If y < loadPoints.GetUpperBound(1) Then
                        y += 1
                    Else
                        loadDone = True
                    End If
                ElseIf (capacityPoints(0, x) < loadPoints(0, y) Or loadDone) And Not capacityDone Then
                    merged(0, z) = CSng(capacityPoints(0, x))
                    merged(1, z) = CSng(capacityPoints(1, x))
                    merged(2, z) = lastLoad
                    merged(3, z) = Math.Min(merged(1, z), merged(2, z))
                    If x < capacityPoints.GetUpperBound(1) Then
                        x += 1
                    Else
                        capacityDone = True
                    End If
                Else
                    merged(0, z) = CSng(loadPoints(0, y))
                    merged(1, z) = lastCapacity
                    merged(2, z) = CSng(loadPoints(1, y))
                    merged(3, z) = Math.Min(merged(1, z), merged(2, z))
                    If y < loadPoints.GetUpperBound(1) Then
                        y += 1
                    Else
                        loadDone = True
                    End If
                End If

                lastCapacity = merged(1, z)
                lastLoad = merged(2, z)
                merged(4, z) = Math.Max(lastCapacity, lastLoad)

                ' Writes the min(capacity, load) curve as a step outline. Each point goes to an
                ' even slot, and the odd slot before it gets the corner (this time, previous
                ' value). For example, times 0,5,10 with mins 1,0,2 give
                ' (0,1),(5,1),(5,0),(10,0),(10,2).
                _barCoordinates(0, barIndex) = merged(0, z)
                _barCoordinates(1, barIndex) = merged(3, z)
                If barIndex > 0 Then
                    _barCoordinates(0, barIndex - 1) = _barCoordinates(0, barIndex)
                    _barCoordinates(1, barIndex - 1) = _barCoordinates(1, barIndex - 2)
                End If

                ' The same step outline is built for max(capacity, load), forming the top edge of
                ' the profile polygon.
                _profileCoordinates(0, profileIndex) = merged(0, z)
                _profileCoordinates(1, profileIndex) = merged(4, z)
                If profileIndex > 0 Then
                    _profileCoordinates(0, profileIndex - 1) = _profileCoordinates(0, profileIndex)
                    _profileCoordinates(1, profileIndex - 1) = _profileCoordinates(1, profileIndex - 2)
                End If

                barIndex += 2
                profileIndex += 2

                ' Each interval whose capacity was below its load becomes one segment: row 0 start
                ' time, row 1 capacity, row 2 end time, row 3 load.
                If z > 0 AndAlso merged(1, z - 1) < merged(2, z - 1) Then
                    _segmentGeometry(0, segmentIndex) = merged(0, z - 1)
                    _segmentGeometry(1, segmentIndex) = merged(1, z - 1)
                    _segmentGeometry(2, segmentIndex) = merged(0, z)
                    _segmentGeometry(3, segmentIndex) = merged(2, z - 1)
                    segmentIndex += 1
                End If

                z += 1
            Loop

            ' Drops the last bar point to 0 and appends (first time, 0), so the bar outline closes
            ' along the baseline back to its start.
            If _barCoordinates(1, barIndex - 2) > 0 Then
                _barCoordinates(1, barIndex - 2) = 0
            End If
            _barCoordinates(0, barIndex - 1) = _barCoordinates(0, 0)
            _barCoordinates(1, barIndex - 1) = 0
            ReDim Preserve _barCoordinates(3, barIndex - 1)

            ' If the final merged point is still overloaded, it gets a segment ending at the later
            ' of the last capacity and last load times.
            If merged(1, z - 1) < merged(2, z - 1) Then
                _segmentGeometry(0, segmentIndex) = merged(0, z - 1)
                _segmentGeometry(1, segmentIndex) = merged(1, z - 1)
                _segmentGeometry(2, segmentIndex) = CSng(Math.Max(capacityPoints(0, x), loadPoints(0, y)))
                _segmentGeometry(3, segmentIndex) = merged(2, z - 1)
                segmentIndex += 1
            End If

            ' Walks back from the last merged point to the second, tracing the load curve as steps
            ' under the max curve. The profile polygon thus encloses the area between load and
            ' max(capacity, load).
            z -= 1
            Do While z > 0
                _profileCoordinates(0, profileIndex) = merged(0, z)
                _profileCoordinates(1, profileIndex) = merged(2, z)
                _profileCoordinates(0, profileIndex - 1) = _profileCoordinates(0, profileIndex - 2)
                _profileCoordinates(1, profileIndex - 1) = _profileCoordinates(1, profileIndex)
                profileIndex += 2
                z -= 1
            Loop

            ' Closes the profile with a vertical at the second point's time down to the first load
            ' value, then returns to the first time.
            _profileCoordinates(0, profileIndex - 1) = merged(0, z + 1)
            _profileCoordinates(1, profileIndex - 1) = merged(2, 0)
            _profileCoordinates(0, profileIndex) = merged(0, 0)
            _profileCoordinates(1, profileIndex) = merged(2, 0)

            ReDim Preserve _segmentGeometry(7, segmentIndex - 1)
            ReDim Preserve _profileCoordinates(3, profileIndex)
        End If

        ' Every value in each line's LineData row 1 also raises _maxValue, in every branch.
        For lineIndex As Integer = 0 To LinesValue.Count - 1
            For pointIndex As Integer = 0 To LinesValue(lineIndex).LineData.GetUpperBound(1)
                _maxValue = CSng(Math.Max(LinesValue(lineIndex).LineData(1, pointIndex), _maxValue))
            Next
        Next
    End Sub

#Region "Metody i właściwości dotyczące operacji"

    ''' <summary>
    ''' Metoda umożliwia dodanie operacji do tablicy zasobu.
    ''' </summary>
    Friend Sub AddOperation(ByVal a As Operation)
        ' When full, ReDim to upper bound count+1 adds two slots; for example, 21 live entries
        ' grow the array to 23.
        If _operationCount = _operations.Length Then
            ReDim Preserve _operations(_operationCount + 1)
        End If
        _operations(_operationCount) = a
        _operationCount += 1
    End Sub

    ''' <summary>
    ''' Removes only the first operation whose Key compares equal, by moving the last live operation
    ''' into its slot. Order is therefore not kept, and the freed last slot is set to Nothing. An
    ''' unmatched key changes nothing.
    ''' </summary>
    Friend Sub RemoveOperation(ByVal skey As String)
        Dim ub As Integer
        ub = _operationCount - 1
        For i As Integer = 0 To ub
            If _operations(i).Key.CompareTo(skey) = 0 Then
                If i < _operationCount - 1 Then
                    _operations(i) = _operations(_operationCount - 1)
                End If

                _operations(_operationCount - 1) = Nothing

                _operationCount -= 1
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the backing array itself, so its Length exceeds the operation count, and entries
    ''' past the count are Nothing.
    ''' </summary>
    Public ReadOnly Property Operations() As Operation()
        Get
            Return _operations
        End Get
    End Property

#End Region

#Region "Właściwości dotyczące obszaru zasobu na diagramie"
    Private RectangleValue As RectangleF
    ''' <summary>
    ''' Friend code can write this field directly, bypassing the Friend setter of InnerRectangle.
    ''' </summary>
    Friend _innerRectangle As Rectangle

    Public Property Rectangle() As RectangleF
        Get
            Return RectangleValue
        End Get
        Friend Set(ByVal Value As RectangleF)
            RectangleValue = Value
        End Set
    End Property

    Public Property InnerRectangle() As Rectangle
        Get
            Return _innerRectangle
        End Get
        Friend Set(ByVal Value As Rectangle)
            _innerRectangle = Value
        End Set
    End Property
#End Region


    ''' <summary>
    ''' Loads makes ComputeGeometry rebuild the load and capacity series, unless CustomLoadData is
    ''' set.
    ''' </summary>
    Public Enum ViewTypes
        Operations
        Loads
    End Enum

    Private ViewTypeValue As ViewTypes = ViewTypes.Operations

    Public Property ViewType() As ViewTypes
        Get
            Return ViewTypeValue
        End Get
        Set(ByVal Value As ViewTypes)
            ViewTypeValue = Value
        End Set
    End Property

    Private CapacityValue As Double = 1.0

    ''' <summary>
    ''' Właściwość określa pojemność dostępną do wykorzystania przez operację.
    ''' </summary>
    Public Property Capacity() As Double
        Get
            Return CapacityValue
        End Get
        Set(ByVal Value As Double)
            ' Negative capacity is stored as 0; this base value feeds the capacity series outside
            ' time spans.
            CapacityValue = Math.Max(0, Value)
        End Set
    End Property

    Private CustomLoadDataValue As Boolean = False

    ''' <summary>
    ''' When True, ComputeGeometry uses LoadData and CapacityData as given, and those setters accept
    ''' values. When False, the setters ignore assignments.
    ''' </summary>
    Public Property CustomLoadData() As Boolean
        Get
            Return CustomLoadDataValue
        End Get
        Set(ByVal Value As Boolean)
            CustomLoadDataValue = Value
        End Set
    End Property

    Private LoadDataValue As Double(,)
    ''' <summary>
    ''' Korzystanie z tej właściwości umożliwia ustalenie zapotrzebowania na zasób w określonym okresie. Korzystanie z tej właściwości nie będzie możliwe, o ile nie ustalono wartości właściwości CustomLoadData.
    ''' </summary>
    Public Property LoadData() As Double(,)
        Get
            Return LoadDataValue
        End Get
        Set(ByVal Value As Double(,))
            If Me.CustomLoadDataValue Then
                CopyArrayElements(LoadDataValue, Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Replaces a with a filtered copy of rows 0 and 1 of b; b needs at least two rows. For
    ''' example, times 0,0,5,8 with values 1,2,2,3 become (0,2),(8,3).
    ''' </summary>
    Private Sub CopyArrayElements(ByRef a As Double(,), ByVal b As Double(,))
        Dim Alb0 As Integer
        Dim Alb1 As Integer
        Dim j As Integer

        Alb0 = b.GetUpperBound(0)
        Alb1 = b.GetUpperBound(1)
        a = New Double(Alb0, Alb1) {}

        For s As Integer = 0 To Alb1
            ' Of points sharing a time, only the later one is kept, except that the second-to-last
            ' point is never dropped this way.
            If Not (s < Alb1 - 1 AndAlso b(0, s) = b(0, s + 1)) Then
                ' A point whose value matches the last kept value adds no step and is dropped.
                If Not (j > 0 AndAlso a(1, j - 1) = b(1, s)) Then
                    a(0, j) = b(0, s)
                    a(1, j) = b(1, s)
                    j += 1
                End If
            End If
        Next

        ' Trims to the j points kept; an empty b leaves a with upper bound -1 in its second
        ' dimension.
        ReDim Preserve a(Alb0, j - 1)
    End Sub

    Private CapacityDataValue As Double(,)

    ''' <summary>
    ''' Korzystanie z tej właściwości umożliwia ustalenie dostępności zasobu w określonym okresie. Korzystanie z tej właściwości nie będzie możliwe, o ile nie ustalono wartości właściwości CustomLoadData.
    ''' </summary>
    Public Property CapacityData() As Double(,)
        Get
            Return CapacityDataValue
        End Get
        Set(ByVal Value As Double(,))
            If Me.CustomLoadDataValue Then
                CopyArrayElements(CapacityDataValue, Value)
            End If
        End Set
    End Property

    Friend _style As GanttProperties.ResourceProperties = Nothing

    Public Property Style() As GanttProperties.ResourceProperties
        Get
            Return _style
        End Get
        Set(ByVal Value As GanttProperties.ResourceProperties)
            _style = Value
        End Set
    End Property

    ''' <summary>
    ''' Set directly by Friend code; public callers see it only through the read-only HalfGap.
    ''' </summary>
    Friend _halfGap As Single

    Public ReadOnly Property HalfGap() As Single
        Get
            Return _halfGap
        End Get
    End Property

    'zachowanie wydajności i czytelności kodu
    'dla szukania w mniejszej tablicy niż defaultowa
    Private LinesValue As New List(Of ResourceLineData)

    ''' <summary>
    ''' Assigning replaces the list instance, and ComputeGeometry reads each entry's LineData when
    ''' computing _maxValue.
    ''' </summary>
    Public Property Lines() As List(Of ResourceLineData)
        Get
            Return LinesValue
        End Get
        Set(ByVal Value As List(Of ResourceLineData))
            LinesValue = Value
        End Set
    End Property

End Class
End Namespace
