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

    ' Answers the next save dialog (Mono's own form) as a person would: picks the file type at
    ' typeIndex (from 0; -1 keeps the one shown), types the file name and presses Save.
    Public Function AnswerSaveDialog(fileName As String, Optional typeIndex As Integer = -1) As Timer
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim d = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(o) o.GetType().Name = "DialogForm")
                               If d Is Nothing Then Return
                               t.Stop()
                               ' The file type box comes before the file name box.
                               Dim boxes = d.Controls.OfType(Of ComboBox)().Where(Function(c) c.GetType() Is GetType(ComboBox)).ToList()
                               If typeIndex >= 0 Then boxes(0).SelectedIndex = typeIndex
                               boxes(1).Text = fileName
                               d.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                           End Sub
        t.Start()
        Return t
    End Function

    ' Answers the next dialog that opens beside owner (an input box, Mono's print dialog) with its
    ' Cancel button, as a person would. Only a shown form counts: Mono keeps a finished print's
    ' hidden status dialog, which has a Cancel button too, among the open forms.
    Public Function CancelNextDialog(owner As Form) As Timer
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim d = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(o) o IsNot owner AndAlso o.Visible AndAlso o.Controls.OfType(Of Button)().Any(Function(b) b.Text = "Cancel"))
                               If d Is Nothing Then Return
                               t.Stop()
                               d.Controls.OfType(Of Button)().First(Function(b) b.Text = "Cancel").PerformClick()
                           End Sub
        t.Start()
        Return t
    End Function
End Module
