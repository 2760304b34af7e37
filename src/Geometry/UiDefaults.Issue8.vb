Namespace Geometry
''' <summary>Settings the lot-sizing screens (issue 8) read.</summary>
Partial Module UiDefaults
    Public CurrentCaption As Object = ""
    Public WarningMessage As Object = ""
    Public MaximizeWindows As Boolean
    Public CurrentScreenName As Object = ""
    Public ReportTitle As Object = ""
    Public MaximizeForms As Boolean
    Public ActiveFormId As Integer
End Module
End Namespace
