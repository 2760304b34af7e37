Imports System.Xml

Namespace PMT
Partial Public Class StaticUncertainty
    Inherits System.Windows.Forms.Form

    Private _betaTargetValue As Double

    Sub OpenXMLFile(ByVal Pfaddateiname As String)

        Dim xmlDoc As XmlDocument
        Dim node As XmlNode
        Dim childNode As XmlNode
        Dim index As Integer
        Dim Inhalt As String
        Dim keyName As String
        Dim fieldName As String

        xmlDoc = New XmlDocument()
        node = Nothing
        childNode = Nothing

        ' The arrays must already be allocated before this call, because Array.Clear throws on
        ' Nothing.
        Array.Clear(Visited, 0, Visited.Length)
        Array.Clear(Amounts, 0, Amounts.Length)
        Array.Clear(AmountsSnapshot, 0, AmountsSnapshot.Length)
        HasUnsavedChanges = False

        xmlDoc.Load(Pfaddateiname)

        ' Expects the root element as the second top-level node, after the XML declaration. On a
        ' mismatch, nothing beyond the cleared arrays is changed.
        If xmlDoc.ChildNodes.Count <= 1 OrElse xmlDoc.ChildNodes(1).Name <> GetResource(26306) Then
            MsgBox(GetResource(26370), MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        If xmlDoc.ChildNodes(1).ChildNodes.Count <= 1 OrElse xmlDoc.ChildNodes(1).ChildNodes(1).Name <> GetResource(289928) Then
            MsgBox(GetResource(26370), MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        ' Clearing happens only after both structure checks pass, so a rejected file leaves the
        ' base values, capacities and scale untouched.
        Array.Clear(BaseValues, 0, BaseValues.Length)
        Array.Clear(Capacities, 0, Capacities.Length)
        Array.Clear(Visited, 0, Visited.Length)
        Scale = 1.0
        _runningTotal = 0.0

        ' A missing or unparsable required field stops reading the remaining header fields without
        ' any message. The item loop still runs.
        Try
            node = xmlDoc.DocumentElement.SelectSingleNode(GetResource(289948))
            PeriodCount = CInt(node.InnerText)
            NpBox.Text = CStr(PeriodCount)

            node = xmlDoc.DocumentElement.SelectSingleNode(GetResource(290062))
            Inhalt = ReadHelperValue(node.InnerText)
            SafetyBox.Text = Inhalt
            ExpectedValue = CDbl(Inhalt)

            node = xmlDoc.DocumentElement.SelectSingleNode(GetResource(290170))
            Inhalt = ReadHelperValue(node.InnerText)
            HoldingCostBox.Text = Inhalt
            Factor = CDbl(Inhalt)

            node = xmlDoc.DocumentElement.SelectSingleNode(GetResource(290278))
            Inhalt = ReadHelperValue(node.InnerText)
            _betaTargetValue = CDbl(Inhalt)
            BetaTarget.Text = Format(_betaTargetValue, GetResource(281192))

            VariationBox.Text = GetResource(28086)

            ' This field is optional. If it is absent or unparsable, _runningTotal stays 0.0.
            Try
                node = xmlDoc.DocumentElement.SelectSingleNode(GetResource(291680))
                If node IsNot Nothing Then
                    Inhalt = ReadHelperValue(node.InnerText)
                    _runningTotal = CDbl(Inhalt)
                End If
            Catch ex As Exception
            End Try

            ' This field is optional. If it is absent, Scale stays 1.0 and the stock balance
            ' controls keep their current state.
            Try
                node = xmlDoc.DocumentElement.SelectSingleNode(GetResource(291794))
                If node IsNot Nothing Then
                    Inhalt = ReadHelperValue(node.InnerText)
                    Scale = CDbl(Inhalt)
                    ' PreviousScale starts equal to the loaded scale.
                    PreviousScale = Scale
                    StockBalanceBox.Text = Scale.ToString(CStr(GetResource(6982)))
                    StockBalanceLabel.Text = GetResource(291908)
                    StockBalanceBox.Visible = True
                    StockBalanceLabel.Visible = True
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try

        Try
            For Each node In xmlDoc.DocumentElement.SelectSingleNode(GetResource(290386))

                ' The index is found in a first pass so the item's fields can appear in any order.
                For Each childNode In node.ChildNodes
                    keyName = childNode.Name
                    If keyName = GetResource(26654) Then
                        index = CInt(childNode.InnerText)
                        Exit For
                    End If
                Next

                For Each childNode In node.ChildNodes
                    fieldName = childNode.Name
                    If fieldName = GetResource(290482) Then
                        Inhalt = ReadHelperState(childNode.InnerText)
                        BaseValues(index) = CDbl(Inhalt)
                    ElseIf fieldName = GetResource(290496) Then
                        Inhalt = ReadHelperState(childNode.InnerText)
                        Capacities(index) = CDbl(Inhalt)
                        If Capacities(index) > 0.0 Then
                            VariationBox.Text = GetResource(28086)
                        End If
                    ElseIf fieldName = GetResource(289890) Then
                        Visited(index) = CInt(childNode.InnerText)
                    ElseIf fieldName = GetResource(291934) Then
                        ' Text containing the marker is replaced before parsing so CDbl receives
                        ' the substitute text.
                        If childNode.InnerText.Contains(GetResource(291958)) Then
                            childNode.InnerText = GetResource(2254)
                        End If
                        Amounts(index) = CDbl(ReadHelperState(childNode.InnerText))
                    End If
                Next
            Next
        Catch ex As Exception
            ' Items read before the failure keep their values. A missing item list also lands
            ' here.
            HasUnsavedChanges = True
        End Try

    End Sub

End Class
End Namespace
