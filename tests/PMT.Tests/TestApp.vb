Imports System.Collections.ObjectModel
Imports System.Reflection

' The program as a test meets it: started without arguments (the test runner's own arguments are
' not the program's), and behind the licence gate, which only the program's start runs.
Public Module TestApp
    Private started As Boolean

    Public Sub StartWithoutArguments()
        If started Then Return
        Dim myProject As Type = GetType(PMT.PMTMain).Assembly.GetType("My.MyProject")
        Dim app As Object = myProject.GetProperty("Application", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Dim commandLine As PropertyInfo = GetType(Microsoft.VisualBasic.ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", BindingFlags.NonPublic Or BindingFlags.Instance)
        commandLine.SetValue(app, New ReadOnlyCollection(Of String)(New List(Of String)))
        started = True
    End Sub
End Module
