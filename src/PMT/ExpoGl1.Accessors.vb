Namespace PMT
''' <summary>
''' The form's own controls as its helper calls name them.
''' </summary>
Partial Public Class ExpoGl1

    Friend Shared Function GetFlexGrid(form As ExpoGl1) As Object
        Return form.C1FlexGrid1
    End Function

    Friend Shared Function GetSecondList(form As ExpoGl1) As Object
        Return form.List2
    End Function

    Friend Shared Function GetFirstChart(form As ExpoGl1) As Object
        Return form.FlexChart1
    End Function

    Friend Shared Function GetSecondChart(form As ExpoGl1) As Object
        Return form.FlexChart2
    End Function

    Friend Shared Function GetY0Control(form As ExpoGl1) As Object
        Return form.YStartTextBox
    End Function

    Friend Shared Function GetYtControl(form As ExpoGl1) As Object
        Return form.YMinTextBox
    End Function

    Friend Shared Function GetAlphaControl(form As ExpoGl1) As Object
        Return form.Alpha
    End Function

    Friend Shared Function GetHorizontalScrollBar(form As ExpoGl1) As Object
        Return form.HScrollBar1
    End Function

    Friend Shared Function GetFirstButton(form As ExpoGl1) As Object
        Return form.Button1
    End Function

    Friend Shared Function GetObservationValueLabel(form As ExpoGl1) As Object
        Return form.LblBeobachtungswert
    End Function

    Friend Shared Function GetLayoutPanel(form As ExpoGl1) As Object
        Return form.TableLayoutPanel1
    End Function

    Friend Shared Function GetMainMenuStrip(form As ExpoGl1) As Object
        Return form.MenuStrip1
    End Function

    Friend Shared Function GetFirstSizer(form As ExpoGl1) As Object
        Return form.C1Sizer1
    End Function

    Friend Shared Function GetFirstContextMenu(form As ExpoGl1) As Object
        Return form.ContextMenuStrip1
    End Function

    Friend Shared Function GetSecondContextMenu(form As ExpoGl1) As Object
        Return form.ContextMenuStrip2
    End Function

    Friend Shared Function GetSensitivityMenuItem(form As ExpoGl1) As Object
        Return form.SensitivitaetsanalyseMenuItem
    End Function

    Friend Shared Function GetAverageOrderMenuItem(form As ExpoGl1) As Object
        Return form.Durchschnitte2OrdnungMenuItem
    End Function

    Friend Shared Function GetCopyMenuItem(form As ExpoGl1) As ToolStripMenuItem
        Return form.CopyMenuItem
    End Function

    Friend Shared Function GetTeXClipboardMenuItem(form As ExpoGl1) As ToolStripMenuItem
        Return form.TexClipboardMenuItem
    End Function

    Friend Shared Function GetExcelSaveMenuItem(form As ExpoGl1) As ToolStripMenuItem
        Return form.ExcelSaveMenuItem
    End Function

    Friend Shared Function GetExportMenuItem(form As ExpoGl1) As ToolStripMenuItem
        Return form.PrintMenuItem
    End Function

    ''' <summary>
    ''' The button's own handler is not in the tree. It takes the value in the observation box as
    ''' the actual value of the next period (1, 2, 3 ...) and smooths the series so far with the
    ''' alpha in its box; from the third period on the grid and chart show the forecasts, errors
    ''' and the mean squared error. After a file was opened, the box then shows the file's next
    ''' value, so each click steps one period through the file.
    ''' </summary>
    Private Sub AddObservation(sender As Object, e As EventArgs) Handles Button1.Click
        Dim line As String
        Dim reader As System.IO.StreamReader
        Dim i As Integer

        _binCount = _binCount + 1
        _colWidths(_binCount) = CSng(YMinTextBox.Text)
        PlotSmoothedSeries(CSng(Me.Alpha.Text))

        If _dataLoaded Then
            reader = New System.IO.StreamReader(_selectedFilePath)
            line = reader.ReadLine()
            ' The file's line _binCount + 1 (counting from 1) is the next period's value.
            For i = 1 To _binCount
                line = reader.ReadLine()
            Next
            reader.Close()
            If line IsNot Nothing AndAlso IsNumeric(line) Then
                YMinTextBox.Text = line
            End If
        End If

        YMinTextBox.Focus()
        YMinTextBox.SelectAll()
    End Sub

End Class
End Namespace
