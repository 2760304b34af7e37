' The rcpsp and rSpolnorm mends stay out of the build; these cases show the same
' faults where they meet modules in the build (GanttForm, tssimul, EFDiskr), each through the
' module's own form as the program opens it.
Public Class GanttTssimulEfdiskrTests

    ' Opens a form whose Load stops on a hidden text, as a person who answers the program's error
    ' dialog with Continue: the window stays open and takes input.
    Private Shared Function Open(Of T As Form)(getter As Func(Of Object, Object)) As T
        TestApp.StartWithoutArguments()
        Dim goOn As Threading.ThreadExceptionEventHandler = Sub(s, e)
                                                            End Sub
        AddHandler Application.ThreadException, goOn
        Try
            Dim f = DirectCast(getter(Helpers.FlexGridHelpers.GetDefaultScreen()), T)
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

    Private Shared Function Field(Of T)(target As Object, name As String) As T
        Return CType(target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target), T)
    End Function

    ' The box loses the focus as when the user tabs out of it (the form's Leave wiring runs).
    Private Shared Sub LeaveBox(box As Control)
        GetType(Control).GetMethod("OnLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, New Object() {EventArgs.Empty})
    End Sub

#Region "GanttForm (RCPSP, priority rules)"
    ' The example project: durations 0,3,9,4,7,6,5,0; the position value of an activity is its own
    ' duration plus those of its direct successors: 25, 7, 13, 4, 12, 11, 5, 0. The highest value
    ' ranks first, and the last activity, with 0, ranks last also when another rule ran before.
    <Fact>
    Public Sub GanttFormPositionValueRanksTheLastActivityAfterAnEarlierRun()
        Dim f = Open(Of PMT.GanttForm)(AddressOf Helpers.FlexGridHelpers.GetMpm1)
        Try
            For Each rule In {f.LängsteOperationszeitToolStripMenuItem, f.PositionswertToolStripMenuItem}
                rule.PerformClick()
                Try
                    f.Button1.PerformClick()
                Catch ex As Exception
                    ' The run's log names grid members through hidden pool strings and stops there,
                    ' after the ranking.
                End Try
            Next
            Dim ranks = Field(Of Integer())(f, "_criticalPath")
            Assert.Equal({1, 5, 2, 7, 3, 4, 6, 8}, ranks.Skip(1).Take(8).ToArray())
        Finally
            f.Close()
        End Try
    End Sub

    ' An activity named "Bau & Test" is saved as a file that an XML reader loads again, with the
    ' name unchanged.
    <Fact>
    Public Sub GanttFormSavesAnActivityNameWithAnAmpersand()
        Dim f = Open(Of PMT.GanttForm)(AddressOf Helpers.FlexGridHelpers.GetMpm1)
        Dim path = IO.Path.GetTempFileName()
        Dim name = Geometry.UiDefaults.LabelTexts(1)
        Try
            Geometry.UiDefaults.MaxIndex = 8
            Geometry.UiDefaults.LabelTexts(1) = "Bau & Test"
            f.SaveXMLFile(path)
            Dim doc As New Xml.XmlDocument()
            doc.Load(path)
            Assert.Equal("Bau & Test", doc.SelectSingleNode("/PMT-Data/Parameters/Parameter[@Nb='1']/@Var").Value)
        Finally
            Geometry.UiDefaults.LabelTexts(1) = name
            f.Close()
            IO.File.Delete(path)
        End Try
    End Sub
#End Region

#Region "tssimul ((t,S) policy)"
    ' Discrete demand 1, 2, 3 with probabilities 0.02, 0.78 and 0.2: they add up to one, though
    ' their Single sum is 0.99999994; the start takes the table instead of refusing it.
    <Fact>
    Public Sub TsSimulAcceptsDiscreteProbabilitiesThatAddUpToOne()
        Dim f = Open(Of PMT.tssimul)(AddressOf Helpers.FlexGridHelpers.GetTsSimul)
        Try
            f.DiskreteVerteilungToolStripMenuItem.PerformClick()
            f.mr.Text = "3"
            f.fgProb(1, 0) = "1" : f.fgProb(1, 1) = "0.02"
            f.fgProb(2, 0) = "2" : f.fgProb(2, 1) = "0.78"
            f.fgProb(3, 0) = "3" : f.fgProb(3, 1) = "0.2"
            f.OrderCycleBox.Text = "2"
            f.OrderLevelBox.Text = "40"
            f.ReorderPointBox.Text = "1"
            f.fgProbL(1, 0) = "1"
            f.fgProbL(1, 1) = "1"
            f.Button1.PerformClick()
            ' The cumulative distribution the run draws demand from ends at 1.
            Assert.Equal(1.0!, Field(Of Single())(f, "_humidityReadings")(3), 4)
        Finally
            f.Close()
        End Try
    End Sub

    ' The discrete table's preset probabilities 0.3, 0.4, 0.3: the user empties the third to type
    ' it anew, and the sum shows 0.7, the empty cell adding nothing.
    <Fact>
    Public Sub TsSimulSumsAroundAnEmptiedProbabilityCell()
        Dim f = Open(Of PMT.tssimul)(AddressOf Helpers.FlexGridHelpers.GetTsSimul)
        Try
            f.DiskreteVerteilungToolStripMenuItem.PerformClick()
            f.mr.Text = "3"
            LeaveBox(f.mr)
            f.fgProb.StartEditing(3, 1)
            f.fgProb.Editor.Text = ""
            f.fgProb.FinishEditing()
            Assert.Equal(0.7!, CSng(f.sumD.Text), 4)
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "EFDiskr (expected shortage, discrete demand)"
    ' The count of demand values is left empty: the box is reset to 1 and the count with it.
    <Fact>
    Public Sub EFDiskrCountBoxLeftEmptyFallsBackToOne()
        Dim f = Open(Of PMT.EFDiskr)(AddressOf Helpers.FlexGridHelpers.GetEfDiskr)
        Try
            f.ML.Text = ""
            LeaveBox(f.ML)
            Assert.Equal("1", f.ML.Text)
            Assert.Equal(1, Field(Of Integer)(f, "PeriodCount"))
        Finally
            f.Close()
        End Try
    End Sub
#End Region

End Class
