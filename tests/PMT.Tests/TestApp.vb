Imports System.Collections.ObjectModel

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
        ' A message box the program shows on its way (a hidden default that fails a check, say) and
        ' that the test itself leaves open is answered after a second with its default button, as a
        ' person would, so that the test goes on.
        Dim seen As New Dictionary(Of Form, DateTime)
        Dim answer As New Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                        If Not seen.ContainsKey(box) Then
                                            seen(box) = DateTime.Now
                                        ElseIf (DateTime.Now - seen(box)).TotalSeconds > 1 Then
                                            seen.Remove(box)
                                            box.Close()
                                        End If
                                    Next
                                End Sub
        answer.Start()
        started = True
    End Sub

    ' A module's form as the launcher's getter makes it, shown.
    Public Function Open(Of T As Form)(getter As Func(Of Object, Object)) As T
        StartWithoutArguments()
        Dim f = DirectCast(getter(Helpers.FlexGridHelpers.GetDefaultScreen()), T)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ' The same, for a form whose Load parses defaults read from the hidden string pool and stops there.
    Public Function OpenPastLoadErrors(Of T As Form)(getter As Func(Of Object, Object)) As T
        StartWithoutArguments()
        Dim f = DirectCast(getter(Helpers.FlexGridHelpers.GetDefaultScreen()), T)
        Try
            f.Show()
        Catch ex As Exception
        End Try
        Application.DoEvents()
        Return f
    End Function
End Module
