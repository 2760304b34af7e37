' Computes stage lead times and intermediate coefficients for a multi-stage kanban example
' calculation, and handles help and font zoom for the form. RecomputeLevels walks the stages
' backwards from the last one. It derives each preceding stage's effective rate in the shared
' Rates array and a lead time per stage in Displacements. ComputeWeights reads Rates to build
' Averages, Targets and MainDiagonal, so its Targets are meaningful only after RecomputeLevels has
' filled them. ComputeCoefficients sums per-stage expected values into Displacements and
' CurrentValue. The remaining handlers open help and scale the fonts of two grids.
Namespace PMT
Partial Public Class KANBAN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Effective rate per stage, indexed 1 to _columnCount with index 0 unused, so at most 20
    ''' stages fit; only RecomputeLevels writes it.
    ''' </summary>
    Private Rates(20) As Single

    ' Rückgabeparameter

    ' Zwischenwerte und Rückgabeparameter

    '*********************************************************************************
    ' Berechnet die Ergebnisse der Kanbanbeispielrechnung.
    '*********************************************************************************
    Private Sub ComputeCoefficients()

        Dim k As Integer, xP As Single
        Dim n As Integer, xQ As Single
        Dim xR As Integer

        ' Clearing is required because the loop only adds into Displacements. Index 1 is never
        ' touched here, so it stays zero and CurrentValue covers stages 2 onward.
        Array.Clear(Displacements, 0, Displacements.Length)
        CurrentValue = 0

        For n = 2 To _columnCount

            xR = SegmentCounts(n) + 1

            For k = 1 To xR

                xP = Curvature(n - 1) / Rates(n)
                ' xQ is the probability of state k in a geometric distribution truncated to states
                ' 0 to SegmentCounts(n)+1 with ratio xP. Example: SegmentCounts(n)=1 and xP=0.5
                ' give the denominator 1-0.5^3=0.875; k=1 yields 0.2857 and k=2 yields 0.1429.
                xQ = CSng((1 - xP) * xP ^ k / (1 - xP ^ (SegmentCounts(n) + 2)))
                ' Weighting by k-1 makes state 1 add nothing, so the example above ends with
                ' Displacements(n)=0.1429.
                Displacements(n) = Displacements(n) + (k - 1) * xQ

            Next k

            ' Summe der Beschaffungszeiten
            CurrentValue = CurrentValue + Displacements(n)

        Next n

    End Sub

    '***************************************************************************
    ' Rückwärtsrechnung über die Stufen.
    '***************************************************************************
    Private Sub RecomputeLevels(ByRef level As Single)
        Dim n As Integer
        Dim xS As Single
        Dim xT As Single
        Dim xV As Single

        ' The last stage's rate is reset from its input only when no error is flagged; otherwise
        ' the value from the previous run is kept.
        If ErrorFlag = 0 Then
            Rates(_columnCount) = Inputs(_columnCount)
        End If

        For n = _columnCount To 2 Step -1

            ' Both values are rounded through the same resource format before comparing, so a rate
            ' equal to the level at displayed precision still passes.
            If CDbl(Format(Rates(n), LookupResourceByIndex(31814))) >= CDbl(Format(level, LookupResourceByIndex(31814))) Then
                IterationStep = -1
                ' IterationStep is set to -1 before the root search, and the stage's buffer size
                ' SegmentCounts(n)+1 is passed; the resulting xT is stored in Deflections(n).
                Call IterateRoot(level, xT, n, SegmentCounts(n) + 1)
                Deflections(n) = xT

                If ErrorFlag = 0 Then
                    ' The preceding stage's rate is the reciprocal of summed reciprocal terms.
                    ' Example: Inputs(n-1)=2, Rates(n)=4 and a series term of 2 give xS=0.5+0.5=1,
                    ' so Rates(n-1)=1.
                    xS = 1 / Inputs(n - 1) + 1 / Rates(n) * CalculateSeriesTerm(xT, Rates(n), SegmentCounts(n))
                    Rates(n - 1) = 1 / xS
                End If

                ' Errechnung der Beschaffungszeit
                Displacements(n) = CalculateCumulativeTerm(xT, Rates(n), SegmentCounts(n) + 1)
            Else
                ' A stage whose rate falls below the level stops the backward pass. Stages below n
                ' keep their previous Rates and Displacements, and IterationStep=0 marks the
                ' abort.
                MsgBox(LookupResourceByIndex(70296) & Format(n, LookupResourceByIndex(2254)))
                IterationStep = 0
                Exit Sub
            End If

        Next n

        If ErrorFlag = 0 Then
            ' Stage 1 uses the plain ratio form xV/(1-xV); level 0.5 and Rates(1)=1 give
            ' Displacements(1)=1.
            xV = level / Rates(1)
            Displacements(1) = xV / (1 - xV)
        End If

    End Sub


    '*********************************************************************************
    ' Berechnet die Ergebnisse der Kanbanbeispielrechnung für eine Serienfertigung.
    '*********************************************************************************
    Private Sub ComputeWeights()

        Dim n As Integer

        For n = 1 To _columnCount
            ' Load relative to each stage's input; LoadValue 3 and Inputs(n)=4 give 0.75.
            Averages(n) = LoadValue / Inputs(n)
        Next n

        ' The last stage has no successor, so its target is zero and its diagonal entry becomes
        ' 1-Averages(last).
        Targets(_columnCount) = 0

        For n = 1 To _columnCount - 1
            If n = 1 Then
                Targets(1) = CSng(1.0 - Averages(1))
            Else
                ' Middle stages take their target from the successor's rate and buffer size, so
                ' Rates must already hold values from RecomputeLevels.
                Targets(n) = CalculateSeriesTerm(Curvature(n), Rates(n + 1), SegmentCounts(n + 1) + 1)
            End If
        Next n

        MainDiagonal(1) = 0

        For n = 2 To _columnCount
            ' Example: Averages(n)=0.75 and Targets(n)=0.1 give 0.15. Stage 1 is excluded here and
            ' keeps its zero.
            MainDiagonal(n) = CSng(1.0 - Averages(n) - Targets(n))
        Next n

    End Sub

    '*********************************************************************************
    ' Ruft die Hilfe zum Formular auf.
    '*********************************************************************************
    Public Sub HilfeAufrufen()
        Dim Datei As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(12290)
        System.Windows.Forms.Help.ShowHelp(Me, Datei)
    End Sub

    '*********************************************************************************
    ' Ruft die Hilfe zum Formular auf.
    '*********************************************************************************
    Private Sub OnHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Dim Datei As String
        ' When the helper is not ready, help opens on a topic id via ContentTopic instead of the
        ' file.
        If Helpers.FlexGridHelpers.IsReady Then
            Datei = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(12290)
            System.Windows.Forms.Help.ShowHelp(Me, Datei)
        Else
            Call System.Windows.Forms.Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, System.Windows.Forms.HelpNavigator.TopicId, LookupResourceByIndex(122238))
        End If
    End Sub

    Private Sub OnKeyPressZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Gridschrift vergrößern oder verkleinern
        Dim zeichen As Char
        Dim schriftgröße As Single
        Dim gitter1 As C1.Win.C1FlexGrid.C1FlexGrid
        Dim gitter2 As C1.Win.C1FlexGrid.C1FlexGrid
        Dim gitter3 As C1.Win.C1FlexGrid.C1FlexGrid
        Dim gitter4 As C1.Win.C1FlexGrid.C1FlexGrid

        ' Escape is ignored, and zooming works only while showHelpHints is set.
        If e.KeyChar = ChrW(27) Then
            Exit Sub
        End If

        If Not Geometry.UiDefaults.showHelpHints Then
            Exit Sub
        End If

        zeichen = e.KeyChar
        Select Case zeichen
            ' Both grids grow by 10% per key press. Shrinking divides by the same factor, so +
            ' followed by - restores the size, e.g. 10 to 11 and back to 10.
            Case "+"c, "#"c
                ' Schriftgröße vergrößern
                gitter1 = DirectCast(GetGlSystem(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                schriftgröße = gitter1.Font.Size
                schriftgröße = CSng(schriftgröße * 1.1)
                gitter1.Font = New Font(gitter1.Font.Name, schriftgröße, gitter1.Font.Style, gitter1.Font.Unit)
                e.Handled = True ' Tastendruck an Windows unterdrücken, sonst Warnton
                gitter1 = Nothing

                gitter2 = DirectCast(GetStationList(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                schriftgröße = gitter2.Font.Size
                schriftgröße = CSng(schriftgröße * 1.1)
                gitter2.Font = New Font(gitter2.Font.Name, schriftgröße, gitter2.Font.Style, gitter2.Font.Unit)
                e.Handled = True ' Tastendruck an Windows unterdrücken, sonst Warnton
                gitter2 = Nothing

            Case "-"c, "'"c
                ' Schriftgröße verkleinern
                gitter3 = DirectCast(GetGlSystem(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                schriftgröße = gitter3.Font.Size
                schriftgröße = CSng(schriftgröße / 1.1)
                gitter3.Font = New Font(gitter3.Font.Name, schriftgröße, gitter3.Font.Style, gitter3.Font.Unit)
                e.Handled = True ' Tastendruck an Windows unterdrücken, sonst Warnton
                gitter3 = Nothing

                gitter4 = DirectCast(GetStationList(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                schriftgröße = gitter4.Font.Size
                schriftgröße = CSng(schriftgröße / 1.1)
                gitter4.Font = New Font(gitter4.Font.Name, schriftgröße, gitter4.Font.Style, gitter4.Font.Unit)
                e.Handled = True ' Tastendruck an Windows unterdrücken, sonst Warnton
                gitter4 = Nothing

        End Select
    End Sub
End Class
End Namespace
