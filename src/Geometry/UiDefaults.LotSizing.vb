Namespace Geometry
''' <summary>Settings the lot-sizing screens read.</summary>
Partial Module UiDefaults
    Public CurrentCaption As Object = ""
    Public WarningMessage As Object = ""
    Public MaximizeWindows As Boolean
    Public CurrentScreenName As Object = ""
    Public ReportTitle As Object = ""
    Public MaximizeForms As Boolean
    Public ActiveFormId As Integer
    Public ActiveFormTitle As Object = ""
    ''' <summary>Whether the multi-product Gantt chart labels its operations.</summary>
    Public ShowLabels As Boolean
    ''' <summary>Width and height of a saved Gantt picture.</summary>
    Public PRG_gestartet As Integer = 1200
    Public Prog_pausiert As Integer = 800
    Public ActiveModule As Object = ""
End Module
End Namespace
