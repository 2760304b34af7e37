' Draws the value history as a line chart and prepares a new run from the form's text boxes.
' ReadControlValues parses per-sample weights, rates and positions, resets the per-run state and
' checks that the rates add up to one. WeightCube is cleared only when that check passes. Bild
' plots History(1) to History(n) against the step numbers 1 to n. Both help handlers open the same
' help path when the FlexGrid helpers report ready.
Namespace PMT
    Partial Public Class MainForm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Set back to 0 by ReadControlValues at the start of each run.
        ''' </summary>
        Dim IterationIndex As Integer
        ''' <summary>
        ''' Decides how many of the ten text-box rows ReadControlValues reads and resets; rows 1 to
        ''' 3 are always read.
        ''' </summary>
        Dim SampleCount As Integer
        Dim IsPaused As Boolean

        ''' <summary>
        ''' Bildveränderungen
        ''' </summary>
        ''' <remarks></remarks>
        Sub Bild(ByVal nWerte As Object)
            '''''' Objektdefinitionen
            Dim Bondreihe As C1.Win.Chart.Series
            ' X values: the step numbers 1 to n.
            Dim logreihe() As Double
            Dim reihe() As Double
            '''''' Variablendefinitionen
            Dim i As Integer
            Dim AnzReihen As Integer
            '''
            '''''' Programmdurchlauf
            '''
            Me.chtMonEZ.Series.Clear()
            Bondreihe = New C1.Win.Chart.Series()
            ' nWerte is late-bound, so nWerte - 1 is computed at run time; for nWerte = 0 both
            ' arrays end up empty and no point is plotted.
            ReDim logreihe(nWerte - 1)
            ReDim reihe(nWerte - 1)
            AnzReihen = nWerte
            ' History is read from index 1, so History(i) lands at x = i; for nWerte = 3 the
            ' points are (1,H1), (2,H2), (3,H3).
            For i = 1 To AnzReihen
                logreihe(i - 1) = i
                reihe(i - 1) = History(i)
            Next
            With Bondreihe
                .ChartType = C1.Chart.ChartType.LineSymbols
                .SetData(logreihe, reihe)
                .Style.StrokeWidth = 3.0!
                .Style.FillColor = Color.SteelBlue
                .Style.StrokeColor = Color.SteelBlue
            End With
            With Me.chtMonEZ
                .Header.Content = Localization.SharedState.YAxisLabel & "" & Localization.SharedState.ChartCaption & "" & Localization.SharedState.XAxisLabel
                .ContextMenuStrip = Me.ContextMenuStrip2
                .Margin = New Padding(50)
                .Series.Add(Bondreihe)
                ' Min 0.5 with a major unit of 1 keeps the first point at x = 1 off the axis edge,
                ' with one grid line per step.
                With .AxisX
                    .Title = Localization.SharedState.XAxisLabel & ""
                    .Format = ""
                    .AxisLine = True
                    .MajorGrid = True
                    .MajorUnit = 1
                    .Min = 0.5
                End With
                With .AxisY
                    .Title = Localization.SharedState.YAxisLabel & ""
                    .Format = ""
                    .AxisLine = True
                    .LabelAlignment = C1.Chart.AxisLabelAlignment.Center
                    ' The Y axis starts at zero, so History values are drawn from a zero baseline.
                    .Min = 0
                End With
            End With
        End Sub

        Sub ReadControlValues()
            '''''' Variablendefinitionen
            Dim Summe As Single
            Dim i As Integer
            '''
            '''''' Programmdurchlauf
            '''
            IsPaused = False
            ' Setting Rows.Count to 1 drops every row after the first one in each list.
            Me.List1.Rows.Count = 1
            Me.List2.Rows.Count = 1
            Me.List3.Rows.Count = 1
            ' CSng raises an exception on text that is not a number, which stops the method before
            ' any state is reset.
            BaseWeights(1) = CSng(Me.TextBox1.Text)
            Rates(1) = CSng(Me.TextBox11.Text)
            _gridPositions(1) = CInt(CSng(Me.TextBox21.Text))
            BaseWeights(2) = CSng(Me.TextBox2.Text)
            Rates(2) = CSng(Me.TextBox12.Text)
            _gridPositions(2) = CInt(CSng(Me.TextBox22.Text))
            BaseWeights(3) = CSng(Me.TextBox3.Text)
            Rates(3) = CSng(Me.TextBox13.Text)
            _gridPositions(3) = CInt(CSng(Me.TextBox23.Text))
            If SampleCount >= 4 Then
                BaseWeights(4) = CSng(Me.TextBox4.Text)
                Rates(4) = CSng(Me.TextBox14.Text)
                _gridPositions(4) = CInt(CSng(Me.TextBox24.Text))
            End If
            If SampleCount >= 5 Then
                BaseWeights(5) = CSng(Me.TextBox5.Text)
                Rates(5) = CSng(Me.TextBox15.Text)
                _gridPositions(5) = CInt(CSng(Me.TextBox25.Text))
            End If
            If SampleCount >= 6 Then
                BaseWeights(6) = CSng(Me.TextBox6.Text)
                Rates(6) = CSng(Me.TextBox16.Text)
                _gridPositions(6) = CInt(CSng(Me.TextBox26.Text))
            End If
            If SampleCount >= 7 Then
                BaseWeights(7) = CSng(Me.TextBox7.Text)
                Rates(7) = CSng(Me.TextBox17.Text)
                _gridPositions(7) = CInt(CSng(Me.TextBox27.Text))
            End If
            If SampleCount >= 8 Then
                BaseWeights(8) = CSng(Me.TextBox8.Text)
                Rates(8) = CSng(Me.TextBox18.Text)
                _highValues(8) = CSng(Me.TextBox28.Text)
            End If
            If SampleCount >= 9 Then
                BaseWeights(9) = CSng(Me.TextBox9.Text)
                Rates(9) = CSng(Me.TextBox19.Text)
                _highValues(9) = CSng(Me.TextBox29.Text)
            End If
            If SampleCount >= 10 Then
                BaseWeights(10) = CSng(Me.TextBox10.Text)
                Rates(10) = CSng(Me.TextBox20.Text)
                _gridPositions(10) = CInt(CSng(Me.TextBox30.Text))
            End If
            ' Every active sample starts the run at grid position 1 with zero feedback.
            For i = 1 To SampleCount
                _gridPositions(i) = 1
                Feedback(i) = 0
            Next
            IterationIndex = 0
            Summe = 0
            ' Only rates 1 to SampleCount - 1 are summed; the last sample's rate is not part of
            ' the check.
            For i = 1 To SampleCount - 1
                Summe += Rates(i)
            Next
            ' The sum must lie within 0.00001 of 1. For example, 0.5 + 0.3 + 0.2 passes, but 0.5 +
            ' 0.3 + 0.1 fails.
            If Summe > 1.00001 Or Summe < 0.99999 Then
                MsgBox(Localization.SharedState.WeightSumError, MsgBoxStyle.Critical, Me.Text)
                IterationIndex = 0
                Me.Button1.Text = "" & Format(1, "")
                ' Returning here leaves WeightCube holding its previous contents.
                Return
            End If
            ' Clearing happens only after the rate check passes, so each valid run starts from an
            ' all-zero cube.
            Array.Clear(WeightCube, 0, WeightCube.Length)
        End Sub

        ''' <summary>
        ''' Hilfeauswahl
        ''' </summary>
        ''' <remarks></remarks>
        Sub HilfeAufrufen()
            '''
            '''''' Hilfefunktion
            '''
            Dim strHelpString As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(12120)
            Help.ShowHelp(Me, strHelpString)
        End Sub

        ''' <summary>
        ''' Unlike HilfeAufrufen, this handler checks IsReady first and otherwise falls back to the
        ''' UiDefaults content topic.
        ''' </summary>
        Private Sub OnHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
            '''
            '''''' Hilfefunktion
            '''
            If Helpers.FlexGridHelpers.IsReady Then
                Dim strHelpString As String
                strHelpString = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(12120)
                Help.ShowHelp(Me, strHelpString)
            Else
                Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic)
            End If
        End Sub

    End Class
End Namespace
