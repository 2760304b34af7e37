' Writes the per-station parameters to a semicolon-separated text file and reads them back into
' the same 1-based arrays, then refreshes the grid. It also builds a two-station line joined by
' one buffer and drives a simulation to a set end time. Speichern calls datenholen first so the
' arrays hold the current input, and Lesen refills them and calls FillGrid. InitializeSimulation
' uses the Up* and Down* fields, _Puff, endwert and WarmUpTime, so these must be set before it
' runs.
Imports Lassalle.Flow
Imports System.IO

Namespace PMT
Partial Public Class FlowGG1BL
    Inherits Form

#Region "Variablendeklaration"
    ''' <summary>
    ''' Station count; the parameter arrays are read and written at indexes 1 to AnzStat, so each
    ''' must be longer than AnzStat.
    ''' </summary>
    Public AnzStat As Integer
    Private Means As Double()
    Private CoefficientsOfVariation As Double()
    Public Puff, MeanTimeToFailure, MeanTimeToRepair As Double()
    Public UpMean, UpCoefficientOfVariation, UpMeanTimeToFailure, UpMeanTimeToRepair As Double
    Public DownMean, DownCoefficientOfVariation, DownMeanTimeToFailure, DownMeanTimeToRepair As Double
    ''' <summary>
    ''' Capacity given to the single buffer created in InitializeSimulation.
    ''' </summary>
    Public _Puff As Integer

    Public Simulieren() As Integer

    Dim DefaultFileName As String


    Public Stations As List(Of Station)
    Public Buffers As List(Of Buffer)

    Dim AuftrGesamt As Integer
    Dim CurrentTime As Decimal

    ''' <summary>
    ''' True once statistics have been reset at the warm-up time, so the reset happens at most once
    ''' per run.
    ''' </summary>
    Dim gestoppt As Boolean
    Dim endwert As Integer
    Dim WarmUpTime As Integer
    Dim CurrentSimulation As Simulation
    Dim StartTimestamp As Double
#End Region


#Region "Private Sub Speichern"

    Private Sub OnSaveAsClicked(ByVal sender As Object, ByVal e As EventArgs)
        Dim Dialog As SaveFileDialog

        Dialog = Me.SaveFileDialog1
        Dialog.DefaultExt = ""
        Dialog.Filter = ""
        Dialog.Title = ""

        If DefaultFileName = "" Then
            Dialog.FileName = ""
        Else
            Dialog.FileName = DefaultFileName
        End If

        ' The file is written only when the dialog is confirmed and a file name was chosen.
        If Dialog.ShowDialog(Me) = DialogResult.OK Then
            If Len(Dialog.FileName) <> 0 Then
                Speichern(Dialog.FileName)
            End If
        End If
    End Sub

    Public Sub Speichern(ByVal Datei As String)
        Dim Dateinummer As Object
        Dim Line As Single
        Dim u As Integer
        Dim Y As String
        Dim sep As String

        sep = ";"

        datenholen()

        ' Header value for the first line; Lesen reads this line and discards it.
        Line = 7

        Dateinummer = FreeFile()

        FileOpen(CInt(Dateinummer), Datei, OpenMode.Output)
        Try

        Print(CInt(Dateinummer), CStr(Line) & vbCrLf)
        Print(CInt(Dateinummer), CStr(AnzStat) & vbCrLf)

        For u = 1 To AnzStat Step 1

            Y = ""
            ' Field order is mean, coefficient of variation, buffer, MTTF, MTTR, simulate flag,
            ' which must match indexes 0 to 5 in Lesen.
            Y = Y & Means(u).ToString("F5", Helpers.FlexGridHelpers.Culture) & sep & CoefficientsOfVariation(u).ToString("F5", Helpers.FlexGridHelpers.Culture) & sep & Puff(u).ToString("F0", Helpers.FlexGridHelpers.Culture) & sep & MeanTimeToFailure(u).ToString("F5", Helpers.FlexGridHelpers.Culture) & sep & MeanTimeToRepair(u).ToString("F5", Helpers.FlexGridHelpers.Culture) & sep & Simulieren(u).ToString("F0")
            Y = Y.TrimEnd(CChar(sep))

            Print(CInt(Dateinummer), Y & vbCrLf)

        Next u

        Y = ""
        ' Trailing empty output after the station rows; Lesen reads one more line after the rows.
        Print(CInt(Dateinummer), Y)

        Finally
        ' Closing in Finally releases the file number even if formatting a row throws, for example
        ' when an array is shorter than AnzStat.
        FileClose(CInt(Dateinummer))
        End Try
    End Sub

    Public Sub Lesen(ByVal Datei As String)
        Dim Dateinummer As Integer
        Dim sep As String
        Dim Zeile As StreamReader
        Dim u As Integer
        Dim Text As String
        Dim Glieder(20) As String

        sep = ";"

        ' Only Means is cleared, so the other arrays keep old values in any row that is not
        ' overwritten.
        Array.Clear(Means, 0, Means.Length)

        Try

            Dateinummer = FreeFile()

            Zeile = New StreamReader(Datei)

            Text = Zeile.ReadLine
            ' The second line holds the station count.
            Text = Zeile.ReadLine

            AnzStat = CInt(Text)

            Me.NPbox.Text = Text

            For u = 1 To CInt(Me.NPbox.Text)
                Text = Zeile.ReadLine()
                Glieder = Split(Text, sep)

                Means(u) = CDbl(Glieder(0))
                CoefficientsOfVariation(u) = CDbl(Glieder(1))
                Puff(u) = CDbl(Glieder(2))
                MeanTimeToFailure(u) = CDbl(Glieder(3))
                MeanTimeToRepair(u) = CDbl(Glieder(4))
                ' A row with only five fields leaves Simulieren(u) unchanged, because the index
                ' error is swallowed.
                Try
                    Simulieren(u) = CInt(Glieder(5))
                Catch ex As Exception

                End Try
            Next u
            Text = Zeile.ReadLine
            Glieder = Split(Text, sep)

            FillGrid()

        Catch ex As Exception

            ' Any failure, including a parse error, shows this one message, and rows read before
            ' the failure stay in the arrays.
            MsgBox("Datei nicht vorhanden!", MsgBoxStyle.Critical, Me.Text)

        End Try

        FileClose(Dateinummer)
        If Zeile IsNot Nothing Then Zeile.Close()

        ' FillGrid runs again here, so the grid is filled twice on success and once with whatever
        ' was loaded on failure.
        FillGrid()

    End Sub

#End Region
    Private Sub InitializeSimulation()
        Dim w As Buffer
        Dim User As Station
        Dim y As Station
        Dim i As Integer

        StartTimestamp = Timer

        Stations.Clear()
        Buffers.Clear()

        User = New Station(1, 0.33D, Decimal.Zero, Decimal.Zero, Decimal.One, Decimal.Zero, False, "Gerät 1", -1, New Point(0, 0))
        User.ServiceRate = CDec(UpMean)
        User.CoefficientOfVariation = CDec(UpCoefficientOfVariation)
        User.MeanTimeToFailure = CDec(UpMeanTimeToFailure)
        User.MeanTimeToRepair = CDec(UpMeanTimeToRepair)
        User.CoefficientOfVariationOfRepairTime = Decimal.One
        User.DefectQuota = Decimal.Zero
        User.IsControlStation = False
        User.Name = "Gerät 1"
        User.Position = New Point(0, 0)
        Stations.Add(User)

        y = New Station(1, 0.33D, Decimal.Zero, Decimal.Zero, Decimal.One, Decimal.Zero, False, "Gerät 2", -1, New Point(0, 0))
        With y
            .ServiceRate = CDec(DownMean)
            .CoefficientOfVariation = CDec(DownCoefficientOfVariation)
            .MeanTimeToFailure = CDec(DownMeanTimeToFailure)
            .MeanTimeToRepair = CDec(DownMeanTimeToRepair)
            .CoefficientOfVariationOfRepairTime = Decimal.One
            .DefectQuota = Decimal.Zero
            .IsControlStation = False
            .Name = ""
            .Position = New Point(300, 0)
        End With
        Stations.Add(y)

        y.PredecessorStations.Add(User)

        ' Incrementing the counter gives each created link a new number.
        AuftrGesamt += 1
        i = AuftrGesamt
        w = User.addSuccessor(y, i)

        ' addSuccessor may return Nothing, in which case no buffer is sized or registered.
        If w IsNot Nothing Then
            w.Spaces = _Puff
            Buffers.Add(w)
        End If

        CurrentSimulation = Nothing
        CurrentSimulation = New Simulation(Stations, Buffers, 438759347)
        CurrentTime = 0
        gestoppt = False

        If CurrentSimulation.SimulationTime = 0 Then
            CurrentSimulation = New Simulation(Stations, Buffers, 438759347)
        End If
        CurrentSimulation.Run()

        ' Time advances in steps of 2^25 = 33,554,432, clamped to endwert. For example, with
        ' endwert 100,000,000 and WarmUpTime 10,000,000, the first target of 33,554,432 passes the
        ' warm-up, so the run stops at 10,000,000 and resets statistics. Later targets are
        ' 43,554,432 and 77,108,864, then a final one clamped to 100,000,000.
        Do While CurrentSimulation.SimulationState = Simulation.SimulationStates.Running And CurrentSimulation.SimulationTime < endwert
            CurrentTime = CDec(CDbl(CurrentSimulation.SimulationTime) + 2 ^ 25)
            If CurrentTime > endwert Then
                CurrentTime = endwert
            End If
            If CurrentTime > WarmUpTime And Not gestoppt Then
                CurrentTime = WarmUpTime
                CurrentSimulation.RunUntil(CurrentTime)
                CurrentSimulation.ResetStatistics()
                gestoppt = True
            Else
                CurrentSimulation.RunUntil(CurrentTime)
            End If
        Loop
    End Sub
End Class
End Namespace
