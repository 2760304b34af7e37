' Copies either the selected text of a focused input field or the currently selected stations,
' with the buffers linking them, to the clipboard, and parses tagged text back into station
' objects and buffer dictionaries. OnCopyClick builds one string with every station fragment first
' and every buffer fragment after it. ParseStations and ParseBufferInfos each find their own outer
' blocks in such text with one regex, then read each block's flat child elements by tag name with
' a shared child pattern.
Imports System.Text.RegularExpressions
Imports System.Drawing.Printing
Imports Lassalle.Flow

Namespace PMT
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Fields"
#End Region
#Region "Subs and Functions"
#Region "Others"

    Private Function ParseStations(ByVal data As String) As List(Of Station)
        Dim lstParsedStations As New List(Of Station)
        ' The lazy .*? ends each block at its nearest closing tag, so adjacent Items stay
        ' separate; Singleline lets a block span newlines.
        Dim reStation As New Regex("<(Item)>(.*?)</Item>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Dim mStation As Match = reStation.Match(data)

        ' The \1 backreference requires a matching closing tag, and [^<]* admits only text
        ' content, so <ID>3</ID> yields group 1 "ID" and group 2 "3" while nested elements are
        ' skipped.
        Dim reStationItems As New Regex("<(\w+)>([^<]*)</\1>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)

        ' These are declared outside the loop, so an Item lacking a tag such as MTTF reuses the
        ' previous Item's value, or zero for the first one; only the name, position and hasBuffer
        ' are reset per Item.
        Dim StationID As Integer
        Dim StationName As String
        Dim Length As Decimal
        Dim Width As Decimal
        Dim Height As Decimal
        Dim Buffer1 As Decimal
        Dim Buffer2 As Decimal
        Dim ExtraValue As Decimal

        While mStation.Success
            Dim mStationItems As Match = reStationItems.Match(mStation.Groups(2).Value)
            StationName = ""
            Dim positionStation As New Point(0, 0)
            Dim hasBuffer As Boolean = False

            While mStationItems.Success
                ' Convert.ToInt16 throws on non-numeric text or values outside Int16 range, e.g.
                ' 40000, which aborts the whole parse.
                If UCase(mStationItems.Groups(1).Value) = "ID" Then StationID = Convert.ToInt16(mStationItems.Groups(2).Value)
                If UCase(mStationItems.Groups(1).Value) = "NAME" Then StationName = System.Net.WebUtility.HtmlDecode(mStationItems.Groups(2).Value)
                If UCase(mStationItems.Groups(1).Value) = "SERVICERATE" Then Length = ParseAmount(mStationItems.Groups(2).Value)
                If UCase(mStationItems.Groups(1).Value) = "COEFVARSERTIME" Then Width = ParseAmount(mStationItems.Groups(2).Value)
                If UCase(mStationItems.Groups(1).Value) = "MTTF" Then Height = ParseAmount(mStationItems.Groups(2).Value)
                If UCase(mStationItems.Groups(1).Value) = "MTTR" Then Buffer1 = ParseAmount(mStationItems.Groups(2).Value)
                If UCase(mStationItems.Groups(1).Value) = "COEFVARREPTIME" Then Buffer2 = ParseAmount(mStationItems.Groups(2).Value)
                ' This tag name comes from GetLocalizedValue rather than a literal, unlike the
                ' other tags.
                If UCase(mStationItems.Groups(1).Value) = GetLocalizedValue(94172) Then ExtraValue = ParseAmount(mStationItems.Groups(2).Value)
                ' The flag becomes true only for the text TRUE in any letter case; any other value
                ' leaves it false.
                If UCase(mStationItems.Groups(1).Value) = "ISCONTROLSTATION" And UCase(mStationItems.Groups(2).Value) = "TRUE" Then hasBuffer = True

                If UCase(mStationItems.Groups(1).Value) = "X" Then
                    positionStation.X = Convert.ToInt16(mStationItems.Groups(2).Value)
                End If
                If UCase(mStationItems.Groups(1).Value) = "Y" Then
                    positionStation.Y = Convert.ToInt16(mStationItems.Groups(2).Value)
                End If

                mStationItems = mStationItems.NextMatch
            End While

            lstParsedStations.Add(New Station(Length, Width, Height, Buffer1, Buffer2, ExtraValue, hasBuffer, StationName, StationID, positionStation))

            mStation = mStation.NextMatch
        End While

        Return lstParsedStations

    End Function


    ''' <summary>
    ''' Each Buffer block becomes a dictionary holding only the keys whose tags were present, so
    ''' reading an absent key throws KeyNotFoundException.
    ''' </summary>
    Private Function ParseBufferInfos(ByVal data As String) As List(Of Dictionary(Of BufferInfos, Integer))
        Dim lstBuffers As New List(Of Dictionary(Of BufferInfos, Integer))
        Dim reStation As New Regex("<(Buffer)>" &
                                    "(.*?)</Buffer>",
                                    RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Dim mStation As Match = reStation.Match(data)

        Dim reStationItems As New Regex("<(\w+)>([^<]*)</\1>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)

        While mStation.Success
            Dim mStationItems = reStationItems.Match(mStation.Groups(2).Value)
            ' A fresh dictionary per block means no values carry over between buffers, unlike the
            ' station fields above.
            Dim bufferData As New Dictionary(Of BufferInfos, Integer)

            While mStationItems.Success
                ' Dictionary.Add throws ArgumentException if the same tag appears twice within one
                ' block.
                If UCase(mStationItems.Groups(1).Value) = "ID" Then bufferData.Add(BufferInfos.ID, Convert.ToInt16(mStationItems.Groups(2).Value))
                If UCase(mStationItems.Groups(1).Value) = "BUFFERSPACES" Then bufferData.Add(BufferInfos.BufferSpaces, Convert.ToInt16(mStationItems.Groups(2).Value))

                If UCase(mStationItems.Groups(1).Value) = "SUCCESSORSTATIONID" Then bufferData.Add(BufferInfos.SuccessorStationID, Convert.ToInt16(mStationItems.Groups(2).Value))
                If UCase(mStationItems.Groups(1).Value) = "PREDECESSORSTATIONID" Then bufferData.Add(BufferInfos.PredecessorStationID, Convert.ToInt16(mStationItems.Groups(2).Value))
                If UCase(mStationItems.Groups(1).Value) = "VERTICALOFFSETPOSITION" Then bufferData.Add(BufferInfos.VerticalOffset, Convert.ToInt16(mStationItems.Groups(2).Value))

                mStationItems = mStationItems.NextMatch
            End While

            lstBuffers.Add(bufferData)
            mStation = mStation.NextMatch
        End While

        Return lstBuffers
    End Function

    Private Sub OnCopyClick(sender As Object, e As EventArgs)
        Dim box As TextBox
        Dim stationsXml As String
        Dim buffersXml As String

        box = Nothing
        ' Each check overwrites the previous, so if several report focus the last one in this list
        ' wins.
        If GetControlFocused(GetBufferSpacesTextBox(Me)) Then box = GetBufferSpacesTextBox(Me)
        If GetControlFocused(GetNameTextBox(Me)) Then box = GetNameTextBox(Me)
        If GetControlFocused(GetServiceRateTextBox(Me)) Then box = GetServiceRateTextBox(Me)
        If GetControlFocused(GetVariationTextBox(Me)) Then box = GetVariationTextBox(Me)
        If GetControlFocused(GetMttfTextBox(Me)) Then box = GetMttfTextBox(Me)
        If GetControlFocused(GetMttrTextBox(Me)) Then box = GetMttrTextBox(Me)
        If GetControlFocused(GetRepairTimeVariationBox(Me)) Then box = GetRepairTimeVariationBox(Me)
        If GetControlFocused(GetDefectQuotaBox(Me)) Then box = GetDefectQuotaBox(Me)

        ' A focused field with no selection copies nothing and leaves the clipboard as it was; the
        ' station copy is not attempted in that case.
        If box IsNot Nothing Then
            If box.SelectedText <> "" Then
                My.Computer.Clipboard.Clear()
                My.Computer.Clipboard.SetText(box.SelectedText)
            End If
        Else
            ' In any other state, nothing is copied when no field is focused.
            If mState = States.SelectedStations Then
                My.Computer.Clipboard.Clear()
                stationsXml = ""
                buffersXml = ""

                For Each _currentStation In _selectedStations
                    stationsXml = stationsXml & StationToXml(_currentStation)
                    For Each _currentBuffer In _currentStation.SuccessorBuffers
                        ' A buffer is kept only when its successor station is also selected, so
                        ' the copied set holds no buffer pointing outside it.
                        If _selectedStations.Contains(GetSuccessorStation(_currentBuffer)) Then
                            buffersXml = buffersXml & BufferToXml(_currentBuffer)
                        End If
                    Next
                Next

                ' The data goes under a custom format name from GetLocalizedValue, so a plain-text
                ' paste does not see it; the clipboard was already cleared before the string was
                ' built.
                My.Computer.Clipboard.SetData(GetLocalizedValue(94452), stationsXml & buffersXml)
            End If
        End If

    End Sub


#End Region
#End Region
End Class
End Namespace
