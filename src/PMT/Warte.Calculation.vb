' Handles a calculation form's input and Calculate button. It filters key presses to digits and
' sizes the columns of both grids evenly on resize. On a click it checks the load ratio, runs the
' calculation routine for each checked option and writes the results to two grids. The routines
' fill shared fields such as _fraction, _deltaTotal, _accumulator and the _samples array, which
' OnCalculateClick then formats. The samples are zeroed before any routine runs, so the listing
' only sees values from the current click.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class Warte
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Digits and control keys pass. The character Geometry.UiDefaults.DefaultValue passes only
    ''' when a member looked up by name on the sender, called with that character, returns -1. Any
    ''' other key is dropped through e.Handled and flagged on ErrorProvider1.
    ''' </summary>
    Public Sub Numein(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' The error is cleared first, so a valid key removes a message left by an earlier rejected
        ' one.
        ErrorProvider1.SetError(CType(sender, Control), "")

        ' Or and And do not short-circuit, so both by-name calls run on every key press, not only
        ' for the DefaultValue character.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And CallByName(CallByName(sender, LookupResource(2510), CallType.Get), LookupResource(2522), CallType.Method, Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Runs on every form resize and gives each column of both grids an equal share of the grid's
    ''' client width. With no columns the loop body never runs, so nothing is divided.
    ''' </summary>
    Private Sub AutoSizeColumns(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize

        Dim i As Integer

        With FlexGrid1
            For i = 0 To .Cols.Count - 1
                ' CInt rounds each share, so the columns may not fill the width exactly. For
                ' example, width 301 over 3 columns gives 100 each and leaves 1 pixel over.
                .Cols(i).Width = CInt(.ClientSize.Width / .Cols.Count)
            Next
        End With

        With FlexGrid2
            For i = 0 To .Cols.Count - 1
                .Cols(i).Width = CInt(.ClientSize.Width / .Cols.Count)
            Next
        End With

    End Sub

    Private Sub OnCalculateClick(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click

        Dim summary As String

        ' Keeping one row leaves only the fixed header, so FlexGrid2 shows just this click's lines
        ' while FlexGrid1 keeps appending.
        FlexGrid2.Rows.Count = 1
        StatusLabel.Text = Nothing

        ' Clears all 201 slots, 0 through 200, and reuses the _sampleIndex field as the counter,
        ' which is set to 1 before the listing reads it.
        For _sampleIndex = 0 To 200
            _samples(_sampleIndex) = 0
        Next

        ' Any load ratio of 1 or more is refused, e.g. 9/(2*5) = 0.9 passes and 10/(2*5) = 1.0
        ' stops here. AndAlso skips the parsing when Option1 is checked. CSng throws on empty
        ' text, but Val gives 0, which makes the ratio Infinity and so refused.
        If Not Option1.Checked AndAlso CSng(CSng(meblambda.Text) / (CSng(mebmue.Text) * Val(ServerCount.Text))) >= 1 Then
            MsgBox(LookupResource(305962), MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        ' Each option is tested on its own with If rather than ElseIf, so every checked option
        ' runs its routine in turn.
        If Option2.Checked Then
            ' Squared reciprocal, e.g. mebmue = 4 gives 0.0625.
            mebvart.Text = CStr((1 / CSng(mebmue.Text)) ^ 2)
            CalculateMM1()
        End If

        If Option3.Checked Then
            mebvart.Text = CStr((1 / CSng(mebmue.Text)) ^ 2)
            CalculateMMc()
        End If

        If Option1.Checked Then
            mebvart.Text = CStr((1 / CSng(mebmue.Text)) ^ 2)
            CalculateMMcK()
        End If

        ' Unlike the other three, this path leaves mebvart as typed instead of overwriting it.
        If Option4.Checked Then
            CalculateMG1()
        End If

        ' Adds one row per click summarising the shared results. FlexGrid1 is not cleared in this
        ' method, so rows from earlier clicks stay.
        FlexGrid1.AddItem(Format(_fraction, LookupResource(6982)) & LookupResource(5522) & Format(_deltaTotal, LookupResource(31726)) & LookupResource(5522) & Format(_difference, LookupResource(31726)) & LookupResource(5522) & Format(_normalizedValue, LookupResource(31726)) & LookupResource(5522) & Format(_averageValue, LookupResource(31726)) & LookupResource(5522) & Format(_accumulator, LookupResource(6982)))

        If Option2.Checked Then
            summary = ""

            ' Each of the six lines goes both into FlexGrid2 and into summary, joined by the same
            ' resource separator.
            _statusText = LookupResource(305984) & Format(_minWaitTime, LookupResource(31726)) & LookupResource(7656) & Format(_maxWaitTime, LookupResource(31726)) & LookupResource(280550) & Format(_fraction, LookupResource(31726))
            FlexGrid2.AddItem(_statusText)
            summary = summary & _statusText & LookupResource(2424)

            _statusText = LookupResource(306016) & Format(_arrivalSpread, LookupResource(31726)) & LookupResource(280550) & Format(_deltaTotal, LookupResource(31726))
            FlexGrid2.AddItem(_statusText)
            summary = summary & _statusText & LookupResource(2424)

            _statusText = LookupResource(306032) & Format(_deltaTotal, LookupResource(31726)) & LookupResource(33012) & Format(_fraction, LookupResource(31726)) & LookupResource(280550) & Format(_difference, LookupResource(31726))
            FlexGrid2.AddItem(_statusText)
            summary = summary & _statusText & LookupResource(2424)

            _statusText = LookupResource(306046) & Format(_deltaTotal, LookupResource(31726)) & LookupResource(7656) & Format(_minWaitTime, LookupResource(31726)) & LookupResource(280550) & Format(_normalizedValue, LookupResource(31726))
            FlexGrid2.AddItem(_statusText)
            summary = summary & _statusText & LookupResource(2424)

            _statusText = LookupResource(306060) & Format(_difference, LookupResource(31726)) & LookupResource(7656) & Format(_minWaitTime, LookupResource(31726)) & LookupResource(280550) & Format(_averageValue, LookupResource(31726))
            FlexGrid2.AddItem(_statusText)
            summary = summary & _statusText & LookupResource(2424)

            _statusText = LookupResource(306074) & Format(_fraction, LookupResource(31726)) & LookupResource(280756) & Format(_accumulator, LookupResource(42464))
            FlexGrid2.AddItem(_statusText)
            summary = summary & _statusText & LookupResource(2424)
        End If

        If Option1.Checked Then
            ' The first line reports _accumulator before the per-index rows.
            _statusText = LookupResource(306096) & Format(_accumulator, LookupResource(6982))
            FlexGrid2.AddItem(_statusText)

            _sampleIndex = 1
            ' Index 0 is never listed. A sample at or below 0.0001 is listed only while the next
            ' one is larger. The loop has no upper bound, so it relies on a sample at or below
            ' 0.0001 followed by no larger one appearing before the array ends.
            Do While _samples(_sampleIndex) > 0.0001 OrElse _samples(_sampleIndex) < _samples(_sampleIndex + 1)
                ' Each row pairs the index with its sample, so the first listed row is index 1.
                _statusText = LookupResource(306118) & Format(_sampleIndex, LookupResource(2254)) & LookupResource(306130) & Format(_samples(_sampleIndex), LookupResource(6982))
                FlexGrid2.AddItem(_statusText)
                _sampleIndex = _sampleIndex + 1
            Loop
        End If

    End Sub

End Class
End Namespace
