Namespace Geometry
''' <summary>Settings the project-scheduling screens read.</summary>
Partial Module UiDefaults
    ''' <summary>Window titles of the modules by number (MainForm6 reads 49).</summary>
    Public TitleTexts As Object = New Object(100) {}
    Public AppCaption As Object = ""
    ''' <summary>Resolution of a saved Gantt picture.</summary>
    Public ExportDpiX As Integer
    Public ExportDpiY As Integer
    ''' <summary>MainForm6's name for IncomingLinkTable: the predecessors of each activity (PredecessorTable(activity, k)).</summary>
    Public Property PredecessorTable As Object
        Get
            Return IncomingLinkTable
        End Get
        Set(value As Object)
            IncomingLinkTable = value
        End Set
    End Property
    ''' <summary>The same predecessor table, as the system grid of MainForm6 reads it.</summary>
    Public Property LinkLabels As Object
        Get
            Return IncomingLinkTable
        End Get
        Set(value As Object)
            IncomingLinkTable = value
        End Set
    End Property
    ''' <summary>Capacity demand of each activity, per resource (GanttForm: RatioTable(activity, 1)).</summary>
    Public RatioTable As Object = New Single(30, 6) {}
    ''' <summary>The same table as GanttForm reads it back after the editor.</summary>
    Public Property FillValues As Object
        Get
            Return RatioTable
        End Get
        Set(value As Object)
            RatioTable = value
        End Set
    End Property
    ''' <summary>Whether the HTML Gantt labels its bars with the level names.</summary>
    Public UseLevelLabels As Boolean
End Module
End Namespace
