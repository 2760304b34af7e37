' Loads preset production-line scenarios into the form's shared 1-based station arrays and shows
' them in a FlexGrid with one row per station. The scenario buttons call RunScenario, which ends
' in FillGrid, and the station-count handler caps AnzStat at 20 before redrawing. The calculate
' handler calls datenholen, then ResetCalculation, then Speziell, and shows Produktionsrate in the
' status bar. The open-file handler passes the chosen path to Lesen and puts it in the window
' title.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class FlowGG1BL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes only indexes 1 to AnzStat, leaving index 0 unused. Scenario 1 leaves
    ''' MeanTimeToFailure and MeanTimeToRepair unchanged. Any other value changes no arrays, but the
    ''' grid is still redrawn.
    ''' </summary>
    Private Sub RunScenario(ByVal iii As Integer)

        Select Case iii
            Case 1
                NPbox.Text = CStr(GetResourceObject(5342))
                Means(1) = 1
                Means(2) = 1
                Means(3) = 1
                Means(4) = 1
                CoefficientsOfVariation(1) = 1
                CoefficientsOfVariation(2) = 1
                CoefficientsOfVariation(3) = 1
                CoefficientsOfVariation(4) = 1
                ' FillGrid shows buffers only for stations below AnzStat, so with AnzStat 2 only
                ' Puff(1) appears in the grid.
                Puff(1) = 0
                Puff(2) = 0
                Puff(3) = 1
                Puff(4) = 1
                AnzStat = 2
            Case 2
                NPbox.Text = CStr(GetResourceObject(41182))
                Means(1) = 1
                Means(2) = 1
                Means(3) = 1
                Means(4) = 1
                CoefficientsOfVariation(1) = 1
                CoefficientsOfVariation(2) = 1
                CoefficientsOfVariation(3) = 1
                CoefficientsOfVariation(4) = 1
                Puff(1) = 1
                Puff(2) = 1
                Puff(3) = 2
                Puff(4) = 1
                MeanTimeToFailure(1) = 9
                MeanTimeToFailure(2) = 9
                MeanTimeToFailure(3) = 9
                MeanTimeToFailure(4) = 9
                MeanTimeToRepair(1) = 1
                MeanTimeToRepair(2) = 1
                MeanTimeToRepair(3) = 1
                MeanTimeToRepair(4) = 1
                AnzStat = 3
            Case 3
                NPbox.Text = CStr(GetResourceObject(21934))
                Means(1) = 1
                Means(2) = 1
                Means(3) = 1
                Means(4) = 1
                Means(5) = 1
                CoefficientsOfVariation(1) = 0.2
                CoefficientsOfVariation(2) = 0.2
                CoefficientsOfVariation(3) = 0.2
                CoefficientsOfVariation(4) = 0.2
                CoefficientsOfVariation(5) = 0.2
                Puff(1) = 0
                Puff(2) = 0
                Puff(3) = 0
                Puff(4) = 0
                Puff(5) = 0
                ' A very large MTTF with a tiny MTTR makes MTTF/(MTTF+MTTR) practically 1.
                MeanTimeToFailure(1) = 9999999
                MeanTimeToFailure(2) = 9999999
                MeanTimeToFailure(3) = 9999999
                MeanTimeToFailure(4) = 9999999
                MeanTimeToFailure(5) = 9999999
                MeanTimeToRepair(1) = 0.00001
                MeanTimeToRepair(2) = 0.00001
                MeanTimeToRepair(3) = 0.00001
                MeanTimeToRepair(4) = 0.00001
                MeanTimeToRepair(5) = 0.00001
                AnzStat = 5
        End Select

        FillGrid()
    End Sub

    Private Sub FillGrid()
        Dim j As Integer

        ' The grid is resized before it is cleared, so a lower station count leaves no stale rows.
        ' Row 0 is the header, which is why there are AnzStat + 1 rows.
        FlexDaten.Cols.Count = 10
        FlexDaten.Rows.Count = AnzStat + 1
        FlexDaten.Clear(ClearFlags.All)

        FlexDaten(0, ColStat) = GetResourceObject(31796)
        FlexDaten(0, ColPuf) = Localization.SharedState.BufferHeader
        FlexDaten(0, ColZeit) = Localization.SharedState.ServiceTimeHeader
        FlexDaten(0, ColCV) = GetResourceObject(72646)
        FlexDaten(0, ColMTTF) = GetResourceObject(72692)
        FlexDaten(0, ColMTTR) = GetResourceObject(72704)
        FlexDaten(0, ColSimul) = GetResourceObject(72716)
        FlexDaten(0, 7) = Localization.SharedState.Column7Header
        FlexDaten(0, 8) = Localization.SharedState.Column8Header
        FlexDaten(0, 9) = Localization.SharedState.Column9Header

        For j = 1 To AnzStat
            FlexDaten(j, 0) = Format(j, CStr(GetResourceObject(2254)))
            FlexDaten(j, ColZeit) = Format(Means(j), CStr(GetResourceObject(5492)))
            ' The array holds the squared coefficient, and the grid shows its square root.
            ' Scenario 3 stores 0.2, which is shown as about 0.447.
            FlexDaten(j, ColCV) = Format(CoefficientsOfVariation(j) ^ 0.5, CStr(GetResourceObject(5492)))
            FlexDaten(j, ColMTTF) = Format(MeanTimeToFailure(j), CStr(GetResourceObject(5492)))
            FlexDaten(j, ColMTTR) = Format(MeanTimeToRepair(j), CStr(GetResourceObject(5492)))
            FlexDaten(j, ColSimul) = Format(Simulieren(j), CStr(GetResourceObject(2254)))
            ' A buffer sits between station j and station j+1, so the last station has none. With
            ' AnzStat 3, only Puff(1) and Puff(2) are written.
            If j < AnzStat Then
                FlexDaten(j, ColPuf) = Format(Puff(j), CStr(GetResourceObject(2254)))
            End If
        Next j

    End Sub

    ''' <summary>
    ''' Closes the form as soon as it is called.
    ''' </summary>
    Private Sub OnFormLoad2(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub OnScenarioOneClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RunScenario(1)

    End Sub

    Private Sub OnScenarioTwoClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RunScenario(2)

    End Sub

    Private Sub OnScenarioThreeClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RunScenario(3)

    End Sub

    ''' <summary>
    ''' CInt throws if the text is not numeric. Only the upper limit of 20 is enforced.
    ''' </summary>
    Private Sub ReadStationCount(ByVal sender As System.Object, ByVal e As System.EventArgs)

        AnzStat = CInt(NPbox.Text)
        If AnzStat > 20 Then
            AnzStat = 20
        End If
        FillGrid()

    End Sub

    ''' <summary>
    ''' Works from the ratio q = ppf/lamr. With ppf 0.5, lamr 1, g 0 and b 1: q = 0.5, the first
    ''' factor is 0.25, the second is 1/(2*0.5) = 1, and the result is 0.25 + 0.5 = 0.75. The ratio
    ''' q must stay below 1 for a finite positive result.
    ''' </summary>
    Private Function ComputeMixedRate(ByVal ppf As Double, ByVal b As Double, ByVal lamr As Double, ByVal g As Double) As Double
        Dim quotrho As Double
        Dim pii As Double
        quotrho = ppf / lamr

        pii = (quotrho ^ 2 * (1 + g) / (1 + quotrho ^ 2 * g)) * (b + quotrho ^ 2 * g) / (2 * (1 - quotrho)) + quotrho

        ComputeMixedRate = pii
    End Function

    ''' <summary>
    ''' Only stations whose Simulieren flag is not 1 are recomputed. Their values are first restored
    ''' from the stored originals, so calling this repeatedly does not compound the adjustments.
    ''' </summary>
    Private Sub ResetCalculation()
        Dim i As Integer
        Dim avail As Double
        Dim cvBase As Double
        Dim bbb As Boolean

        ' cvBase is always 1 here, so _serviceTime(i) becomes 1 below.
        cvBase = 1
        If cvBase <= 0 Then
            cvBase = 1
        End If
        bbb = False

        For i = 1 To AnzStat
            If Simulieren(i) <> 1 Then

                'Standardwerte laden
                Means(i) = myorg(i)
                MeanTimeToFailure(i) = mttforg(i)
                MeanTimeToRepair(i) = mttrorg(i)
                CoefficientsOfVariation(i) = CvValues(i)

                ' Treats a station with no failure and no repair data as always available. This
                ' avoids computing 0/0.
                If MeanTimeToFailure(i) = 0 And MeanTimeToRepair(i) = 0 Then
                    Verf(i) = 1
                Else
                    Verf(i) = mttforg(i) / (mttforg(i) + mttrorg(i))
                End If

                If MeanTimeToRepair(i) > 0 Then
                    avail = Verf(i)
                    If avail < 1 Then
                        _serviceTime(i) = cvBase ^ 2
                        If bbb Then
                            MeanTimeToFailure(i) = avail / (1 - avail) * MeanTimeToRepair(i)
                        End If
                        ' Must run before Means(i) is rescaled, because it reads the unadjusted
                        ' value. With Means 1, MTTF 9, MTTR 1 and CV 1, the result is 18/(1*10^2)
                        ' + 1 = 1.18.
                        CoefficientsOfVariation(i) = (_serviceTime(i) * MeanTimeToFailure(i) + MeanTimeToFailure(i)) / (1 / Means(i) * (1 + MeanTimeToFailure(i) / MeanTimeToRepair(i)) ^ 2) + CoefficientsOfVariation(i)
                        ' This equals Means(i) times the availability MTTF/(MTTF+MTTR). With Means
                        ' 1, MTTF 9 and MTTR 1, it becomes 0.9.
                        Means(i) = 1 / ((1 / Means(i)) + 1 / Means(i) * MeanTimeToRepair(i) / MeanTimeToFailure(i))
                    End If
                End If
            End If
        Next i
    End Sub

    ''' <summary>
    ''' The order matters: inputs are read first, then the availability adjustments are made, and
    ''' then Speziell fills Produktionsrate for display. CInt on TextBox1 throws if the text is not
    ''' numeric.
    ''' </summary>
    Private Sub OnCalculateClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ToolStripStatusLabel1.Text = ""
        ProcessCount = CInt(TextBox1.Text)
        datenholen()
        ResetCalculation()
        Speziell(Produktionsrate)

        ToolStripStatusLabel1.Text = CStr(GetResourceObject(72754)) & Produktionsrate.ToString(CStr(GetResourceObject(31814)))
    End Sub

    Private Sub OnOpenFileClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim D1 As OpenFileDialog

        D1 = OpenFileDialog1
        D1.DefaultExt = CStr(GetResourceObject(72762))
        D1.Filter = CStr(GetResourceObject(72772))
        D1.Title = CStr(GetResourceObject(6910))

        If DefaultFileName = "" Then
            D1.FileName = ""
        Else
            D1.FileName = DefaultFileName
        End If

        ' Nothing is loaded unless the user confirms with OK and a file name is set. The chosen
        ' path is kept in DefaultFileName so the next dialog opens with it, and it is also stored
        ' for use in the title.
        If D1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If D1.FileName.Length <> 0 Then
                DefaultFileName = D1.FileName
                Lesen(D1.FileName)
                Geometry.UiDefaults.NullValue = DefaultFileName
                Me.Text = Geometry.UiDefaults.EmptyValue & CStr(GetResourceObject(2414)) & Geometry.UiDefaults.NullValue
            End If
        End If
    End Sub
End Class
End Namespace
