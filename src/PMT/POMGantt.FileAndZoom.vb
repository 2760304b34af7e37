' Adds resource windowing, plain-text save and load, and date-range and zoom control to the Gantt
' user control. The scroll handler, FirstVisibleResource and the
' RealFirstResource/RealResourceSpan/LastResource trio all work on the same _firstResource, where
' 0 means the first resource. SaveToFile writes semicolon-separated lines that LoadFromFile reads
' back, and every header or banner line begins with '#' so the loader skips it. EarliestDate,
' LatestDate and TimeSpan share ViewStart, ChartHeight, PreviousEnd and _cachedPeriodWidth, and
' NaN in these means no limit has been set.
Imports System.ComponentModel
Namespace PMT
Partial Public Class POMGantt
    Inherits System.Windows.Forms.UserControl

    Public ReadOnly Property RealResourceSpan As Integer
        Get
            ' With no visible-resource subset the span covers every resource, e.g. 0 visible of 12
            ' loaded gives 12.
            Return CInt(IIf(VisibleResources.Count = 0, _resources.Count, VisibleResources.Count))
        End Get
    End Property

    Public ReadOnly Property RealFirstResource As Integer
        Get
            ' A stored 0 is reported as 1, so callers always get a first resource of at least 1.
            Return CInt(IIf(_firstResource = 0, 1, _firstResource))
        End Get
    End Property

    Public ReadOnly Property LastResource As Integer
        Get
            ' Inclusive end of the window, e.g. first 3 with span 5 gives resources 3 through 7.
            Return RealFirstResource + RealResourceSpan - 1
        End Get
    End Property

    Private Sub HandleVerticalScroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        ' Skipping an unchanged position avoids redrawing the whole canvas for nothing.
        If _firstResource = e.NewValue Then Exit Sub
        _firstResource = e.NewValue
        ' The span is recomputed before rendering so the redraw uses the new first resource with
        ' the current visible count.
        SetResourceSpan(VisibleResources.Count)
        RenderEntireCanvas()
    End Sub
#Region " resources"

    Public Function Resources(ByVal index As Integer) As Resource
        Return CType(_resources(index), Resource)
    End Function

    Public Function Resources(ByVal key As String) As Resource
        Return CType(_resources(key), Resource)
    End Function

    Public Sub LoadFromFile(ByVal fileName As String)
        'loads settings for the components from the given file
        Dim pVal As String
        ' One EnumConverter for DateUnits turns the stored unit name back into the enum, matching
        ' the ConvertToString call in SaveToFile.
        Dim pc As EnumConverter
        Dim fileReader As System.IO.StreamReader = Nothing
        Try
            fileReader = New System.IO.StreamReader(fileName)
            ' Peek returns -1 only at end of stream, so every line is processed, including blank
            ' and comment-only lines.
            While fileReader.Peek <> -1
                Dim lineRead As String = fileReader.ReadLine
                Dim pArr As String()

                'ignore comments:
                pArr = lineRead.Split(New Char() {"#"c})
                'first trim the remaining value to avoid any trailing characters (like, CR, LF, etc.):
                lineRead = pArr(0).Trim
                ' Lines that were empty or held only a comment are skipped here.
                If lineRead.Length > 0 Then
                    'this is a parameter setting line
                    Try
                        ' The first field picks the record kind and is lowercased, so "Resource"
                        ' and "RESOURCE" both match; any unknown kind is ignored.
                        pArr = lineRead.Split(New Char() {";"c})
                        pVal = pArr(0).Trim.ToLower
                        Select Case pVal
                            Case "operation"
                                'add an operation to the collection
                                'fields for operations are: type;key;resource;job;caption;start;end
                                '                           0    1   2        3   4       5     6
                                If pArr.GetUpperBound(0) >= 6 Then
                                    ' Records with fewer than seven fields are skipped and extra
                                    ' fields are ignored; start and end are read as doubles with
                                    ' CDbl.
                                    CreateOperation(pArr(1).Trim, pArr(2).Trim, pArr(3).Trim, pArr(4).Trim, CDbl(pArr(5)), CDbl(pArr(6)))
                                End If

                            Case "resource"
                                'add a resource to the collection
                                'fields for resources are: type;key;caption
                                '                          0    1   2
                                If pArr.GetUpperBound(0) >= 2 Then
                                    CreateResource(pArr(1).Trim, pArr(2).Trim)
                                End If

                            Case "basedate"
                                'fields for properties are: name;value
                                '                           0    1
                                If pArr.GetUpperBound(0) >= 1 Then
                                    ' CDate reads back the "yyyy-MM-dd HH:mm:ss" text written by
                                    ' SaveToFile.
                                    Me.Defaults.Chart.BaseDate = CDate(pArr(1))
                                End If

                            Case "dateunit"
                                If pArr.GetUpperBound(0) >= 1 Then
                                    pc = New EnumConverter(GetType(GanttProperties.DateUnits))
                                    Me.Defaults.Chart.Units = CType(pc.ConvertFromString(pArr(1)), GanttProperties.DateUnits)
                                End If

                        End Select

                    Catch ex As Exception
                    End Try
                End If
            End While
            ' Returning from inside the Try still runs the Finally block, so the reader is closed
            ' on every exit.
            Return

        Catch ex As Exception
            ' The inner per-line Try has already swallowed bad values, so only failures opening or
            ' reading the file reach this point.
            Throw ex
        Finally
            If fileReader IsNot Nothing Then
                fileReader.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' The padder string is converted to its first character for New String, so only one character
    ''' is repeated.
    ''' </summary>
    Private Function CenterText(ByVal text As String, Optional ByVal totLen As Integer = 80, Optional ByVal factorer As Integer = 1, Optional ByVal padder As String = "-") As String
        Dim x As Integer
        'centers a string with padder characters up to total length
        text = New String(padder, factorer) & " " & text.Trim & " " & New String(padder, factorer)
        ' Example: "Properties" with factorer 1 and "." becomes ". Properties ." (14 chars),
        ' leaving 66, so 33 dots go on each side for 80; an odd remainder puts the extra dot on
        ' the right.
        totLen = totLen - text.Length
        ' Text already at or over totLen is returned with only the inner padding.
        If totLen > 0 Then
            x = CInt(Math.Floor(totLen / 2))
            text = New String(padder, x) & text & New String(padder, totLen - x)
        End If
        Return text
    End Function
    Public Function SaveToFile(ByVal fileName As String) As Boolean
        ' Without overwriteExisting no delete is attempted before writing.
        Return SaveToFile(fileName, False)
    End Function
    Public Function SaveToFile(ByVal fileName As String, ByVal overwriteExisting As Boolean) As Boolean
        'saves settings for all components to the given file
        Dim writer As System.IO.StreamWriter
        Dim loopVar As Integer
        Dim nextOp As Operation
        Dim nextRes As Resource
        Dim pc As EnumConverter

        writer = Nothing
        If overwriteExisting Then
            'delete the file first if possible
            Try
                ' Delete failures are ignored on purpose; the StreamWriter below still decides
                ' whether the save succeeds.
                System.IO.File.Delete(fileName)

            Catch ex As Exception
                'die a silent death. will fail if there are no write priv's
            End Try
        End If

        Try
            writer = New System.IO.StreamWriter(fileName)

            'header
            writer.WriteLine("#-------------------------------------------------------------------------------")
            writer.WriteLine("#Pharmaceutical Manufacturing Toolkit Gantt Component")
            writer.WriteLine("#-------------------------------------------------------------------------------")
            ' Starts with '#', like the whole header, so LoadFromFile treats it as a comment.
            writer.WriteLine("#saved on " & Now.ToShortDateString)
            writer.WriteLine("#-------------------------------------------------------------------------------")
            writer.WriteLine("")

            'properties
            '#Properties are saved in the form:
            '#name;value
            writer.WriteLine("#" & CenterText("Properties", 80, 1, "."))
            ' Fixed format so that CDate in LoadFromFile can read it back.
            writer.WriteLine("basedate;" & Me.Defaults.Chart.BaseDate.ToString("yyyy-MM-dd HH:mm:ss"))
            pc = New EnumConverter(GetType(GanttProperties.DateUnits))
            writer.WriteLine("dateunit;" & pc.ConvertToString(Me.Defaults.Chart.Units))
            writer.WriteLine("")

            'resources
            '#Resources are saved in the form:
            '#type;key;caption
            writer.WriteLine("#" & CenterText("Resources", 80, 1, "."))
            ' Resources are written before operations, so on load they are created before the
            ' operations that name them.
            For loopVar = 1 To _resources.Count
                nextRes = _resources(loopVar)
                writer.WriteLine("resource;" & nextRes.Key & ";" & nextRes.Caption)
            Next
            writer.WriteLine("")

            'operations
            '#Operations are saved in the form:
            '#type;key;resource;job;caption;start;end
            writer.WriteLine("#" & CenterText("Operations", 80, 1, "."))
            For loopVar = 1 To _operations.Count
                nextOp = _operations(loopVar)
                ' Field order must match the indices LoadFromFile reads for operations: key,
                ' resource, job, caption, start, end.
                writer.WriteLine("operation;" & nextOp.Key & _
                            ";" & nextOp.Resource & _
                            ";" & nextOp.Job & _
                            ";" & nextOp.Caption & _
                            ";" & CStr(nextOp.StartDate) & _
                            ";" & CStr(nextOp.EndDate))
            Next
            writer.Close()

        Catch ex As Exception
            If Not writer Is Nothing Then
                writer.Close()
            End If
            ' Any write failure returns False rather than throwing, after the writer has been
            ' closed.
            Return False
        End Try

        Return True
    End Function

#End Region


    Public Property EarliestDate As Double
        Get
            Return ViewStart
        End Get
        Set(ByVal value As Double)
            'the earliest date can not be later than the start of the data or the end of the previous view.
            If Not Double.IsNaN(value) Then
                ' NaN skips the check, and a NaN MinDate or PreviousEnd never rejects a value
                ' because comparisons with NaN are false. Example: MinDate 100 and value 110
                ' throws.
                If value > MinDate Or value > PreviousEnd Then
                    Throw New GanttError(GanttError.ErrorTypes.InvalidParameters, "The earliest date can not be later than the start date.")
                End If
            End If
            ViewStart = value
        End Set
    End Property


    Public Property LatestDate As Double
        Get
            ' The latest date is kept in ChartHeight and shares it with TimeSpan's upper bound.
            Return ChartHeight
        End Get
        Set(ByVal value As Double)
            'the latest date can not be ealier than the end of the data or the end of the current view.
            If Not Double.IsNaN(value) Then
                ' Example: EndPeriod 50, PreviousEnd 10 and a current period of 30 reject any
                ' value below 50, since both lower bounds must hold.
                If value < EndPeriod Or value < PreviousEnd + GetCurrentPeriod() Then
                    Throw New GanttError(GanttError.ErrorTypes.InvalidParameters, "The latest date can not be earlier than the end date.")
                End If
            End If
            ChartHeight = value
        End Set
    End Property


    Public Sub [Zoom](ByVal zoomStartDate As Double, ByVal zoomTimeSpan As Double, ByVal zoomFirstResource As Integer, ByVal zoomResourceSpan As Integer)
        Me.StartDate = zoomStartDate
        Me.TimeSpan = zoomTimeSpan
        Me.FirstVisibleResource = zoomFirstResource
        Me.ResourceSpan = zoomResourceSpan

        ' The event reports values read back from the properties, so listeners see any clamping,
        ' e.g. a first resource of -3 is stored as 0 and reported as 1.
        RaiseEvent OnZoom(Me.StartDate, Me.StartDate + Me.TimeSpan, Me.FirstVisibleResource, Me.FirstVisibleResource + Me.ResourceSpan)
        Me.Refresh()

    End Sub
    Public Sub [Zoom](ByVal zoomStartDate As Double, ByVal zoomTimeSpan As Double, ByVal zoomFirstResource As String, ByVal zoomResourceSpan As Integer)
        Dim firstRes As Integer
        firstRes = FindResource(zoomFirstResource)
        ' FindResource returns -1 for an unknown key, which becomes an UnknownResource error
        ' before any view state changes.
        If firstRes = -1 Then Throw New GanttError(GanttError.ErrorTypes.UnknownResource)
        Call Me.Zoom(zoomStartDate, zoomTimeSpan, firstRes, zoomResourceSpan)

    End Sub

    Public Property TimeSpan() As Double
        Get
            Return GetCurrentPeriod()
        End Get
        Set(ByVal value As Double)
            If Double.IsNaN(value) Then
                ' Setting NaN clears both the period origin and the cached width.
                PreviousEnd = Double.NaN
                _cachedPeriodWidth = Double.NaN
            Else
                If Double.IsNaN(PreviousEnd) Then
                    ' The period starts at ViewStart, or at MinDate when no earliest date is set.
                    PreviousEnd = CDbl(IIf(Double.IsNaN(ViewStart), MinDate, ViewStart))
                End If
                ' The width is capped at the room left before the latest date, or EndPeriod when
                ' none is set. Example: PreviousEnd 10, EndPeriod 50 and value 100 give 40.
                _cachedPeriodWidth = Math.Min(value, CDbl(IIf(Double.IsNaN(ChartHeight), EndPeriod, ChartHeight) - PreviousEnd))
            End If
        End Set
    End Property

    Public Property FirstVisibleResource As Integer
        Get
            Return RealFirstResource
        End Get
        Set(ByVal value As Integer)
            ' Clamped to 0..resource count, e.g. with 5 resources 9 becomes 5 and -2 becomes 0,
            ' which the getter reports as 1.
            _firstResource = Math.Min(Math.Max(value, 0), _resources.Count)
        End Set
    End Property



End Class
End Namespace
