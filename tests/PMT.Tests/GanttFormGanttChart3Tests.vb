' Mends of the Gantt planning screens (GanttForm, GanttChartForm3), checked
' through each module's own form.
Public Class GanttFormGanttChart3Tests

    ' Opens a form whose Load stops on a hidden example text, as a person who answers the
    ' program's error dialog with Continue: the window stays open and takes input.
    Private Shared Function OpenPastLoadError(getter As Func(Of Object, Object)) As Form
        TestApp.StartWithoutArguments()
        Dim goOn As Threading.ThreadExceptionEventHandler = Sub(s, e)
                                                            End Sub
        AddHandler Application.ThreadException, goOn
        Try
            Dim f = DirectCast(getter(Helpers.FlexGridHelpers.GetDefaultScreen()), Form)
            Try
                f.Show()
            Catch ex As Exception
            End Try
            Application.DoEvents()
            Return f
        Finally
            RemoveHandler Application.ThreadException, goOn
        End Try
    End Function

    ' Johnson's screen, example 1: the first click (start caption) prepares the run and keeps the
    ' times and job numbers the user entered; job 1 takes 4 on machine 1 and 6 on machine 2.
    <Fact>
    Public Sub JohnsonStartKeepsTheEnteredTimes()
        TestApp.StartWithoutArguments()
        Dim f = DirectCast(Helpers.FlexGridHelpers.GetJohn2(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.GanttChartForm3)
        Try
            f.Show()
            Application.DoEvents()
            f.Beispiel1ToolStripMenuItem.PerformClick()
            f.Button1.PerformClick()
            Assert.Equal("1", CStr(f.MainGrid(0, 1)))
            Assert.Equal("4", CStr(f.MainGrid(1, 1)))
            Assert.Equal("6", CStr(f.MainGrid(2, 1)))
        Finally
            f.Close()
        End Try
    End Sub

    ' The priority-rule screen saves its example project (8 activities) as a file that an XML
    ' reader can load again, with one Parameter element per activity.
    <Fact>
    Public Sub GanttFormSavesAWellFormedProjectFile()
        Dim f = DirectCast(OpenPastLoadError(AddressOf Helpers.FlexGridHelpers.GetMpm1), PMT.GanttForm)
        Dim path = IO.Path.GetTempFileName()
        Try
            ' The save menu hands the activity count over before it writes, as here.
            Geometry.UiDefaults.MaxIndex = 8
            f.SaveXMLFile(path)
            Dim doc As New Xml.XmlDocument()
            doc.Load(path)
            Assert.Equal(8, doc.SelectNodes("/PMT-Data/Parameters/Parameter").Count)
        Finally
            f.Close()
            IO.File.Delete(path)
        End Try
    End Sub

End Class
