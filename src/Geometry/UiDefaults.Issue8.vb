Namespace Geometry
''' <summary>Settings the lot-sizing screens (issue 8) read.</summary>
Partial Module UiDefaults
    Public CurrentCaption As Object = ""
    ''' <summary>Width and height of a saved chart picture (0: the chart's own size).</summary>
    Public DefaultDpi As Integer
    Public DefaultDpiY As Integer
    Public ButtonBorderColor As Color = SystemColors.ControlDark
    Public WarningMessage As Object = ""
    Public MaximizeWindows As Boolean
    Public CurrentScreenName As Object = ""
    Public ReportTitle As Object = ""
    Public MaximizeForms As Boolean
    Public CurrentFormKey As Object = ""
    Public ActiveFormId As Integer
    Public ActiveFormTitle As Object = ""
End Module
End Namespace
