' A Windows Forms window runs a hydraulic Calculation over the stations and buffers held by
' frmMain, either step by step or automatically, and draws the calculation's log into a picture
' box. The Calculation field is the shared state: Initialize and automatic start replace it, while
' painting, the timer, the step buttons and the copy menus read it. The step buttons are enabled
' from Calculation.Direction: Forward is available until the calculation turns to Backward, then
' Backward is available until it turns to Forward again. After each change the scroll bar maximum
' is recomputed and the scroll value is moved to the end, so that painting, which treats the
' scroll value as the first visible message, shows the newest lines.
Option Explicit On

Imports System.Text.RegularExpressions

Namespace PMT
Public Class frmCalculation
    ''' <summary>
    ''' Hydraulické výpočty sítě a její prvky
    ''' </summary>
    Private Calculation As Calculation

    ' Initialisiert Protokollschrift 
    Private LogFont As New Font("Consolas", Me.Font.Size)
    Private LogFontSmall As New Font(Me.Font.Name, 7, FontStyle.Regular)
    ''' <summary>
    ''' The brush and the pen share one colour, so the progress frame, the progress strips and the
    ''' percentage text all match.
    ''' </summary>
    Private LogBrush As New SolidBrush(Color.FromArgb(49, 106, 197))
    Private LogPen As New Pen(Color.FromArgb(49, 106, 197))

    Public Sub New()

        ' Dieses Formular wurde vom Designer aktualisiert, 
        ' für die Initialisierung aller Komponenten. 
        InitializeComponent()

        ' Fügt Initialisierungen nach dem InitializeComponent()-Aufruf hinzu. 

    End Sub

    ''' <summary>
    ''' Returns the resource string at Index. The log's prefix characters, the inline markers and
    ''' the HTML fragments all come from here, so changing an index changes how messages are parsed
    ''' or exported.
    ''' </summary>
    Private Shared Function GetResourceText(ByVal Index As Integer) As String
        Return CStr(StringResources.IndexLookup.LBWVlwKjXnk(Index))
    End Function

    ''' <summary>
    ''' Each log line is 14 px high and starts below a 30 px header. With a picture box 310 px high,
    ''' (310-30)/14 = 20 lines are visible, so 50 messages give a maximum of 50-20+1 = 31. Math.Max
    ''' keeps the maximum at 0 when every message fits.
    ''' </summary>
    Private Sub UpdateScrollBarMaximum()
        If Calculation IsNot Nothing Then
            Me.scrlCalcLogBox.Maximum = CInt(Math.Max(0, Calculation.LogMessages.Count - (Me.pbCalcLogBox.Height - 30) / 14 + 1))
        End If
    End Sub

    Private Sub pbCalcLogBox_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles pbCalcLogBox.Paint
        Dim LineNumber As Integer
        Dim I As Integer
        Dim Message As String
        Dim Position As Integer
        Dim X As Integer
        Dim Mode As String
        Dim Chunk As String
        Dim Character As Char
        Dim MessageText As String

        ' A 103x14 frame holds the progress bar. A separating line is then drawn under the header
        ' at y=25, where the log lines begin below it.
        e.Graphics.DrawRectangle(LogPen, 5, 5, 103, 14)

        e.Graphics.DrawLine(Pens.Black, 0, 25, e.Graphics.VisibleClipBounds.Width + 2, 25)

        If Calculation Is Nothing Then
            e.Graphics.DrawString("0,00%", Me.Font, LogBrush, 113, 5)
            Exit Sub
        End If

        ' The progress bar fills two strips of 5 px. The first half of the iteration fills the top
        ' strip from the left, up to 200*0.5 = 100 px.
        e.Graphics.FillRectangle(LogBrush, 7, 7, Convert.ToInt16(200 * Math.Min(0.5, Calculation.FinishedPortionOfIteration)), 5)

        ' Past one half, the bottom strip grows leftwards from x=107. At 0.75, for example, the
        ' top strip is full at 100 px and the bottom strip is 50 px wide, starting at x=57.
        If Calculation.FinishedPortionOfIteration > 0.5 Then
            e.Graphics.FillRectangle(LogBrush, 107 - Convert.ToInt16(200 * (Calculation.FinishedPortionOfIteration - 0.5)), 13, Convert.ToInt16(200 * (Calculation.FinishedPortionOfIteration - 0.5)), 5)
        End If

        e.Graphics.DrawString((Calculation.FinishedPortionOfIteration * 100).ToString("0.00") & "%", Me.Font, LogBrush, 113, 5)

        e.Graphics.DrawString("Line: " & Calculation.NumberOfIterations.ToString, Me.Font, LogBrush, 300, 5)

        For Each Message In Calculation.LogMessages
            If I >= Me.scrlCalcLogBox.Value Then
                ' The first character of a message picks its colour, and the text is drawn from
                ' the fourth character on. Each of these prefixes draws the whole line in one
                ' colour at x=5.
                If Message(0) = GetResourceText(28530) Then
                    e.Graphics.DrawString(Message.Substring(3), Me.Font, Brushes.DarkGreen, 5, 30 + LineNumber * 14)
                End If
                If Message(0) = GetResourceText(30260) Then
                    e.Graphics.DrawString(Message.Substring(3), Me.Font, Brushes.Red, 5, 30 + LineNumber * 14)
                End If
                If Message(0) = GetResourceText(29292) Then
                    e.Graphics.DrawString(Message.Substring(3), Me.Font, Brushes.Blue, 5, 30 + LineNumber * 14)
                End If
                If Message(0) = GetResourceText(29246) Then
                    e.Graphics.DrawString(Message.Substring(3), Me.Font, Brushes.DarkOrange, 5, 30 + LineNumber * 14)
                End If
                If Message(0) = GetResourceText(5464) Then
                    e.Graphics.DrawString(Message.Substring(3), Me.Font, Brushes.DarkSlateBlue, 5, 30 + LineNumber * 14)
                End If
                ' This prefix marks a formatted line, which is parsed one character at a time and
                ' drawn starting at x=20.
                If Message(0) = GetResourceText(29054) Then
                    Message = Message.Substring(3)

                    ' A line whose text begins with "#s" gets a translucent yellow background
                    ' (alpha 128) across the whole width of its row.
                    If Message.Substring(0, 2) = "#s" Then
                        Using HighlightBrush As New SolidBrush(Color.FromArgb(128, 255, 255, 128))
                            e.Graphics.FillRectangle(HighlightBrush, 0, 30 + LineNumber * 14, pbCalcLogBox.Width + 2, 14)
                        End Using
                    End If

                    X = 20
                    Mode = ""
                    Chunk = ""
                    MessageText = Message
                    Position = 0

                    While Position < MessageText.Length
                        Character = MessageText(Position)

                        ' Three marker characters each choose a special style for the next
                        ' character only. Before switching mode, the plain text collected so far
                        ' is drawn and X moves past it, less 3 px to close up the gap.
                        If Character = GetResourceText(21776) Or Character = GetResourceText(29422) Or Character = GetResourceText(78148) Then
                            If Chunk.Length > 0 Then
                                e.Graphics.DrawString(Chunk, Me.Font, Brushes.Black, X, 30 + LineNumber * 14)
                                X = CInt(X + (e.Graphics.MeasureString(Chunk, Me.Font).Width - 3))
                                Chunk = ""
                            End If
                            Mode = CStr(Character)
                        Else
                            ' The marked character is drawn on its own. The log font draws it in
                            ' line, while the two small-font modes draw it 2 px lower or 2 px
                            ' higher. X advances by only half the measured width, and Mode is then
                            ' cleared, so later characters are plain again.
                            If Mode = GetResourceText(21776) Then
                                e.Graphics.DrawString(CStr(Character), LogFont, Brushes.Black, X, 30 + LineNumber * 14)
                                X = CInt(X + e.Graphics.MeasureString(CStr(Character), LogFont).Width / 2)
                            ElseIf Mode = GetResourceText(29422) Then
                                e.Graphics.DrawString(CStr(Character), LogFontSmall, Brushes.Black, X, 30 + LineNumber * 14 + 2)
                                X = CInt(X + e.Graphics.MeasureString(CStr(Character), LogFontSmall).Width / 2)
                            ElseIf Mode = GetResourceText(78148) Then
                                e.Graphics.DrawString(CStr(Character), LogFontSmall, Brushes.Black, X, 30 + LineNumber * 14 - 2)
                                X = CInt(X + e.Graphics.MeasureString(CStr(Character), LogFontSmall).Width / 2)
                            Else
                                Chunk = Chunk & CStr(Character)
                            End If
                            Mode = ""
                        End If

                        Position = Position + 1
                    End While

                    ' Plain text left over after the last marker is drawn here.
                    If Chunk.Length > 0 Then
                        e.Graphics.DrawString(Chunk, Me.Font, Brushes.Black, X, 30 + LineNumber * 14)
                    End If
                End If

                LineNumber = LineNumber + 1

                ' Painting stops once the next line would start below the bottom of the picture
                ' box.
                If LineNumber * 14 + 30 > Me.pbCalcLogBox.Height Then Exit Sub
            End If
            I = I + 1
        Next
    End Sub

    Private Sub frmCalculation_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Before any calculation exists, Initialize is the only step button available.
        Calculation = Nothing
        btnManualCalculationInitialize.Enabled = True
        btnManualCalculationBackward.Enabled = False
        btnManualCalculationForward.Enabled = False
        btnManualCalculationGoToBeginning.Enabled = False
        btnManualCalculationGoToEnd.Enabled = False
    End Sub

    ''' <summary>
    ''' The exactness comes from nudExactness. Stepping is enabled only if the new calculation
    ''' starts in the Forward direction.
    ''' </summary>
    Private Sub btnManualCalculationInitialize_Click(sender As Object, e As System.EventArgs) Handles btnManualCalculationInitialize.Click
        Calculation = New Calculation(My.Forms.frmMain.Stations, My.Forms.frmMain.Buffers, nudExactness.Value)

        pbCalcLogBox.Invalidate()

        If Calculation.Direction = Calculation.Directions.Forward Then
            btnManualCalculationInitialize.Enabled = False
            btnManualCalculationForward.Enabled = True
            btnManualCalculationGoToEnd.Enabled = True
        End If

        UpdateScrollBarMaximum()
    End Sub

    Private Sub btnManualCalculationForward_Click(sender As Object, e As System.EventArgs) Handles btnManualCalculationForward.Click
        Calculation.Forward()
        pbCalcLogBox.Invalidate()

        ' With steady update on, the form is repainted and pending messages are handled after
        ' every step. This also applies to each step taken from GoToEnd or GoToBeginning.
        If chkSteadyUpdate.Checked Then
            Me.Refresh()
            Application.DoEvents()
        End If

        ' When a forward step turns the calculation to Backward, forward stepping is switched off
        ' and backward stepping is switched on.
        If Calculation.Direction = Calculation.Directions.Backward Then
            btnManualCalculationForward.Enabled = False
            btnManualCalculationGoToEnd.Enabled = False
            btnManualCalculationBackward.Enabled = True
            btnManualCalculationGoToBeginning.Enabled = True
        End If

        UpdateScrollBarMaximum()

        scrlCalcLogBox.Value = scrlCalcLogBox.Maximum
    End Sub

    Private Sub btnManualCalculationBackward_Click(sender As Object, e As System.EventArgs) Handles btnManualCalculationBackward.Click
        Calculation.Backward()
        pbCalcLogBox.Invalidate()

        If chkSteadyUpdate.Checked Then
            Me.Refresh()
            Application.DoEvents()
        End If

        ' This mirrors the forward handler: once the calculation returns to Forward, backward
        ' stepping is switched off again.
        If Calculation.Direction = Calculation.Directions.Forward Then
            btnManualCalculationForward.Enabled = True
            btnManualCalculationGoToEnd.Enabled = True
            btnManualCalculationBackward.Enabled = False
            btnManualCalculationGoToBeginning.Enabled = False
        End If

        UpdateScrollBarMaximum()

        scrlCalcLogBox.Value = scrlCalcLogBox.Maximum
    End Sub

    Private Sub scrlCalcLogBox_Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs) Handles scrlCalcLogBox.Scroll
        pbCalcLogBox.Invalidate()
    End Sub

    Private Sub btnManualCalculationGoToEnd_Click(sender As Object, e As System.EventArgs) Handles btnManualCalculationGoToEnd.Click
        ' This repeats single forward steps until Calculation changes its direction, so it
        ' finishes only when Forward() eventually sets Direction to Backward.
        While Calculation.Direction = Calculation.Directions.Forward
            btnManualCalculationForward_Click(Nothing, Nothing)
        End While
    End Sub

    Private Sub btnManualCalculationGoToBeginning_Click(sender As Object, e As System.EventArgs) Handles btnManualCalculationGoToBeginning.Click
        ' This repeats backward steps until the direction is no longer Backward.
        While Calculation.Direction = Calculation.Directions.Backward
            btnManualCalculationBackward_Click(Nothing, Nothing)
        End While
    End Sub

    Private Sub btnStartAutomaticCalculation_Click(sender As Object, e As System.EventArgs) Handles btnStartAutomaticCalculation.Click
        Me.Focus()

        ' A new Calculation replaces any earlier one. The timer is started before
        ' AutomaticCalculation runs, so the log can be refreshed while it is in progress.
        Calculation = New Calculation(My.Forms.frmMain.Stations, My.Forms.frmMain.Buffers, nudExactness.Value)

        If chkSteadyUpdate.Checked Then
            tmrUpdate.Enabled = True
        End If

        Calculation.AutomaticCalculation()

        UpdateScrollBarMaximum()

        scrlCalcLogBox.Value = scrlCalcLogBox.Maximum

        pbCalcLogBox.Invalidate()
    End Sub

    Private Sub frmCalculation_Resize(sender As Object, e As System.EventArgs) Handles MyBase.Resize
        UpdateScrollBarMaximum()
    End Sub

    ''' <summary>
    ''' Each tick scrolls the log to the end and repaints it. The timer switches itself off once the
    ''' calculation reports that it is finished or cancelled.
    ''' </summary>
    Private Sub tmrUpdate_Tick(sender As Object, e As System.EventArgs) Handles tmrUpdate.Tick
        If Not Calculation Is Nothing Then
            UpdateScrollBarMaximum()
            scrlCalcLogBox.Value = scrlCalcLogBox.Maximum
            pbCalcLogBox.Invalidate()

            If Calculation.Finished Or Calculation.Cancelled Then
                tmrUpdate.Enabled = False
            End If
        End If
    End Sub

    Private Sub btnCancelAutomaticCalculation_Click(sender As Object, e As System.EventArgs) Handles btnCancelAutomaticCalculation.Click
        If Not Calculation Is Nothing Then
            Calculation.CancelCalculation()
        End If
    End Sub

    ''' <summary>
    ''' Switching steady update on restarts the timer only if a calculation exists that is neither
    ''' finished nor cancelled.
    ''' </summary>
    Private Sub chkSteadyUpdate_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkSteadyUpdate.CheckedChanged
        If Not chkSteadyUpdate.Checked Then
            tmrUpdate.Enabled = False

        Else
            If Calculation Is Nothing Then Exit Sub

            If Not (Calculation.Finished Or Calculation.Cancelled) Then tmrUpdate.Enabled = True
        End If
    End Sub

    Private Sub mnuCalculationLogCopyText_Click(sender As Object, e As System.EventArgs) Handles mnuCalculationLogCopyText.Click
        If Calculation Is Nothing Then Exit Sub

        My.Computer.Clipboard.Clear()

        Dim s As String = ""

        ' The messages are copied exactly as stored, prefix characters included, with one message
        ' per CRLF-terminated line.
        For Each Message As String In Calculation.LogMessages
            s = s & Message & vbCrLf
        Next

        My.Computer.Clipboard.SetText(s)
    End Sub

    Private Sub mnuCalculationLogCopyHTML_Click(sender As Object, e As System.EventArgs) Handles mnuCalculationLogCopyHTML.Click
        Dim s As String

        If Calculation Is Nothing Then Exit Sub

        My.Computer.Clipboard.Clear()

        ' The HTML header and style fragments come from resources, and each fragment has a colour
        ' inserted with ColorTranslator.ToHtml. The colours are the same ones the paint handler
        ' uses for each prefix.
        s = GetResourceText(78240)
        s = s & GetResourceText(78314)
        s = s & GetResourceText(78368)

        s = s & GetResourceText(78478) & ColorTranslator.ToHtml(Color.DarkGreen) & GetResourceText(78512)
        s = s & GetResourceText(78524) & ColorTranslator.ToHtml(Color.Red) & GetResourceText(78512)
        s = s & GetResourceText(78558) & ColorTranslator.ToHtml(Color.Blue) & GetResourceText(78512)
        s = s & GetResourceText(78592) & ColorTranslator.ToHtml(Color.DarkOrange) & GetResourceText(78512)
        s = s & GetResourceText(78626) & ColorTranslator.ToHtml(Color.DarkSlateBlue) & GetResourceText(78512)
        s = s & GetResourceText(78660) & ColorTranslator.ToHtml(Color.Black) & GetResourceText(78694)
        s = s & GetResourceText(78744) & ColorTranslator.ToHtml(Color.Black) & GetResourceText(78780)

        s = s & GetResourceText(78906)
        s = s & GetResourceText(78930)

        For Each Message As String In Calculation.LogMessages
            ' Each prefix puts its own resource fragment before the text from the fourth character
            ' on, and every message ends with "<br>".
            If Message(0) = GetResourceText(28530) Then
                s = s & GetResourceText(78960) & Message.Substring(3)
            End If
            If Message(0) = GetResourceText(30260) Then
                s = s & GetResourceText(78994) & Message.Substring(3)
            End If
            If Message(0) = GetResourceText(29292) Then
                s = s & GetResourceText(79028) & Message.Substring(3)
            End If
            If Message(0) = GetResourceText(29246) Then
                s = s & GetResourceText(79062) & Message.Substring(3)
            End If
            If Message(0) = GetResourceText(5464) Then
                s = s & GetResourceText(79096) & Message.Substring(3)
            End If
            ' Formatted lines get one fragment when they start with "#s" and a different one
            ' otherwise. Their text is then added in full, with the markers still in place.
            If Message(0) = GetResourceText(29054) Then
                Message = Message.Substring(3)
                If Message.Substring(0, 2) = "#s" Then
                    s = s & GetResourceText(79130)
                Else
                    s = s & GetResourceText(79166)
                End If
                s = s & Message
            End If
            s = s & "<br>"
        Next

        ' Three regular expressions from resources are applied to the whole assembled string. The
        ' closing fragment is appended after them, so it is not affected by these replacements.
        s = New Regex(GetResourceText(79220)).Replace(s, GetResourceText(79248))
        s = New Regex(GetResourceText(79306)).Replace(s, GetResourceText(79358))
        s = New Regex(GetResourceText(79388)).Replace(s, GetResourceText(79442))

        s = s & GetResourceText(79472)

        My.Computer.Clipboard.SetText(s)
    End Sub

End Class
End Namespace
