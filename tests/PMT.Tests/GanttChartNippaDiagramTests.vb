' Mends of the Gantt planning screens (GanttChartForm2, GanttChartForm3), NIPPA and the
' one-stage planning screen (DiagramForm), checked through each module's own form.
Public Class GanttChartNippaDiagramTests

    Private Shared Function Forms() As Object
        TestApp.StartWithoutArguments()
        Return Helpers.FlexGridHelpers.GetDefaultScreen()
    End Function

    ' Closes the message boxes a step shows (a modal box would block the test).
    Private Shared Function CloseMessageBoxes() As Timer
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each o As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        If o.GetType().Name = "MessageBoxForm" Then o.Close()
                                    Next
                                End Sub
        closer.Start()
        Return closer
    End Function

    ' NIPPA's load styles both list grids: the second one gets its own header cell, blue on the
    ' accent colour, as the first one does.
    <Fact>
    Public Sub NippaSecondListGridGetsItsHeader()
        Dim f As PMT.NIPPA = Helpers.FlexGridHelpers.GetFavoriteForm1(Forms())
        Dim closer = CloseMessageBoxes()
        Try
            f.Show()
            Application.DoEvents()
            For Each g In {f.ListGrid, f.SecondGrid}
                Dim style = g.GetCellStyle(0, 0)
                Assert.NotNull(style)
                Assert.Equal(Color.Blue, style.ForeColor)
                Assert.Equal(Helpers.FlexGridHelpers.AccentColor, style.BackColor)
            Next
        Finally
            closer.Stop()
            f.Close()
        End Try
    End Sub

    ' NIPPA's picture save, with the dialog's second file type (Bitmap) and a .bmp name, writes
    ' a bitmap.
    <Fact>
    Public Sub NippaSavesThePictureInTheChosenType()
        Dim f As PMT.NIPPA = Helpers.FlexGridHelpers.GetFavoriteForm1(Forms())
        Dim closer = CloseMessageBoxes()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "nippa-chart.bmp")
        Dim save As Timer = Nothing
        Try
            IO.File.Delete(path)
            f.Show()
            Application.DoEvents()
            save = AnswerSaveDialog(path, 1)
            f.BildSpeichernImWMFFormatToolStripMenuItem.PerformClick()
            Application.DoEvents()
            Assert.Equal("BM", Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(path), 0, 2))
        Finally
            save.Dispose()
            closer.Stop()
            f.Close()
            IO.File.Delete(path)
        End Try
    End Sub

    ' The PLSP screen's zoom-out takes one point off each chart font; clicked again and again, a
    ' font reaches 1 point and stays there instead of failing on a size of 0.
    <Fact>
    Public Sub PlspZoomOutStopsAtOnePoint()
        Dim f As PMT.GanttChartForm2 = Helpers.FlexGridHelpers.GetPlsp(Forms())
        Dim closer = CloseMessageBoxes()
        Try
            f.C1Sizer1.GridDefinition = "10:False:False;45:False:False;45:False:False" & vbTab & "100:False:False"
            f.C1Sizer2.GridDefinition = "10:False:False;45:False:False;45:False:False" & vbTab & "100:False:False"
            f.Show()
            Application.DoEvents()
            For i = 1 To 40
                f._zoomOutMenuItem.PerformClick()
            Next
            Assert.Equal(1.0F, f.PomGantt1.Defaults.Operation.CaptionFont.SizeInPoints, 3)
            Assert.Equal(1.0F, f.PomGantt1.Defaults.Resource.LabelFont.SizeInPoints, 3)
        Finally
            closer.Stop()
            f.Close()
            Application.DoEvents()
        End Try
    End Sub

    ' The one-stage planning screen allows 1 to 3 in its count box: 0 is put back to the lower
    ' bound 1, the value it also stores.
    <Fact>
    Public Sub OneStagePlanCountBoxBelowOneGoesBackToOne()
        Dim f = DirectCast(Helpers.FlexGridHelpers.GetFrmSnp(Forms()), PMT.DiagramForm)
        Dim closer = CloseMessageBoxes()
        Try
            f.Show()
            Application.DoEvents()
            f.ProdBox.Text = "0"
            GetType(Control).GetMethod("OnValidated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.ProdBox, New Object() {EventArgs.Empty})
            Application.DoEvents()
            Assert.Equal("1", f.ProdBox.Text)
        Finally
            closer.Stop()
            f.Close()
        End Try
    End Sub

    ' Johnson's screen: "+" and "-" on the focused list grid scale it by 1.1 once each, so one
    ' press of each gives its size back.
    <Fact>
    Public Sub JohnsonZoomScalesTheFocusedListGridOnce()
        TestApp.StartWithoutArguments()
        Dim f = DirectCast(Helpers.FlexGridHelpers.GetJohn2(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.GanttChartForm3)
        Dim hints = Geometry.UiDefaults.showHelpHints
        Try
            f.C1Sizer1.GridDefinition = "10:False:False;45:False:False;45:False:False" & vbTab & "100:False:False"
            f.Show()
            Application.DoEvents()
            ' Example 1 and two steps, so the list grid holds rows.
            f.Beispiel1ToolStripMenuItem.PerformClick()
            f.Button1.PerformClick()
            f.Button1.PerformClick()
            Geometry.UiDefaults.showHelpHints = True
            f.ActiveControl = f.ListGrid
            Assert.Same(f.ListGrid, f.ActiveControl)
            Dim start = f.ListGrid.Font.SizeInPoints
            Dim onKeyPress = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
            onKeyPress.Invoke(f, New Object() {New KeyPressEventArgs("+"c)})
            Assert.Equal(start * 1.1, f.ListGrid.Font.SizeInPoints, 2)
            onKeyPress.Invoke(f, New Object() {New KeyPressEventArgs("-"c)})
            Assert.Equal(start, f.ListGrid.Font.SizeInPoints, 2)
        Finally
            Geometry.UiDefaults.showHelpHints = hints
            f.Close()
        End Try
    End Sub

End Class
