' Resets the form's result state. ClearResultArrays zeroes slots 1 to 20 of the shared result and
' layout tables, clears the content of glsys and ergeb, and shows the project name on Button1.
' BestAnzahlRes derives a flag and a maximum level from the row arrays, and NamenInit numbers the
' labels 1 to 20.
Imports System.Math
Imports Lassalle.Flow
Imports System.Drawing.Drawing2D
Imports Lassalle.PrnFlow
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class GanttForm
    Inherits System.Windows.Forms.Form

    Private _stepCount As Integer

    Private Sub OnExitClick(ByVal sender As Object, ByVal e As EventArgs)
        Me.Dispose()
        Me.Close()
    End Sub

    Private Sub ClearResultArrays()
        Dim i, j As Integer
        For i = 1 To 20
            _deviations(i) = 0
            _values(i) = 0
            SumValues(i) = 0
            Weights(i) = 0
            Geometry.UiDefaults.Factors(i) = 0
            Geometry.UiDefaults.Durations(i) = 0
            Geometry.UiDefaults.ChildCounts(i) = 0
            For j = 1 To 20
                Geometry.UiDefaults.PredecessorTable(i, j) = 0
                Geometry.UiDefaults.Ranks(i, j) = 0
            Next
        Next
        glsys.Clear(ClearFlags.Content)
        ergeb.Clear(ClearFlags.Content)
        ergeb.Visible = True
        Button1.Text = "" & Localization.SharedState.ProjectName
        _stepCount = 0
        ' The loop above leaves slot 0 untouched; this call zeroes slot 0 too, along with Scores.
        ResetResultValues()
    End Sub

    Private Sub ResetResultValues()
        Dim i As Integer
        For i = 0 To 20
            _deviations(i) = 0
            _values(i) = 0
            SumValues(i) = 0
            Weights(i) = 0
            Scores(i) = 0
        Next
        _stepCount = 0
    End Sub

    Public Sub BestAnzahlRes()
        Dim i As Object
        _hasResults = True
        _activityCount = 0
        For i = 1 To RowCount
            ' _hasResults stays True only if every RawValues entry from 1 to RowCount is at most
            ' 1; for example, the values 1, 0, 2 give False.
            If RawValues(i) > 1 Then
                _hasResults = False
            End If
            ' _activityCount ends as the largest of Levels(1) to Levels(RowCount), or 0 if
            ' RowCount is below 1.
            If Levels(i) > _activityCount Then
                _activityCount = Levels(i)
            End If
        Next
    End Sub

    Public Sub NamenInit()
        Dim i As Integer
        For i = 1 To 20
            Geometry.UiDefaults.LabelTexts(i) = "" & i.ToString()
        Next
    End Sub

End Class
End Namespace
