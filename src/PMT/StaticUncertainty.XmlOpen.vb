' Loads a saved XML file into the form by checking the root and first-level layout, clearing the
' per-item arrays and running state, and reading the required scalar fields into properties and
' text boxes. It then reads the optional running total and scale, and fills the arrays from a list
' of items keyed by index. A failure in the required section stops the load, optional-field
' failures are ignored, and a faulty item skips only that item. HasUnsavedChanges doubles as the
' failure flag checked at the end.
Imports System.Xml

Namespace PMT
Partial Public Class StaticUncertainty
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps the beta target as a number, while the box shows only its formatted text.
    ''' </summary>
    Private _betaTargetValue As Double

    ''' <summary>
    ''' Returns nothing, so callers learn of a rejected file or faulty item only through
    ''' HasUnsavedChanges and the message boxes.
    ''' </summary>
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

        ' Load throws on a missing file or malformed XML, and nothing here catches it, so the
        ' error reaches the caller before any state is cleared.
        xmlDoc.Load(Pfaddateiname)

        ' Expects the root element as the second top-level node, after the XML declaration. On a
        ' mismatch, nothing is changed and HasUnsavedChanges tells the caller the load failed.
        If xmlDoc.ChildNodes.Count <= 1 OrElse xmlDoc.ChildNodes(1).Name <> GetResource(26306) Then
            MsgBox(GetResource(26370), MsgBoxStyle.Critical, Me.Text)
            HasUnsavedChanges = True
            Exit Sub
        End If

        ' The root's second child must also carry a specific name, or the file is rejected
        ' untouched.
        If xmlDoc.ChildNodes(1).ChildNodes.Count <= 1 OrElse xmlDoc.ChildNodes(1).ChildNodes(1).Name <> GetResource(289928) Then
            MsgBox(GetResource(26370), MsgBoxStyle.Critical, Me.Text)
            HasUnsavedChanges = True
            Exit Sub
        End If

        ' Clearing happens only after both structure checks pass, so a rejected file leaves the
        ' base values, capacities and scale untouched.
        ' The arrays must already be allocated before this call, because Array.Clear throws on
        ' Nothing.
        Array.Clear(BaseValues, 0, BaseValues.Length)
        Array.Clear(Capacities, 0, Capacities.Length)
        Array.Clear(Visited, 0, Visited.Length)
        Array.Clear(Amounts, 0, Amounts.Length)
        Array.Clear(AmountsSnapshot, 0, AmountsSnapshot.Length)
        ' From here on, the flag reflects only failures found during this load.
        HasUnsavedChanges = False
        Scale = 1.0
        _runningTotal = 0.0

        ' A missing or unparsable required field shows a message and stops loading.
        Try
            ' A missing element makes SelectSingleNode return Nothing, so reading InnerText throws
            ' into the outer Catch; the cleared arrays and any fields read before that point stay
            ' as they are.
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

            Try
                node = xmlDoc.DocumentElement.SelectSingleNode(GetResource(291680))
                If node IsNot Nothing Then
                    Inhalt = ReadHelperValue(node.InnerText)
                    _runningTotal = CDbl(Inhalt)
                End If
            Catch ex As Exception
            End Try

            ' This field is optional. If it is absent, Scale stays 1.0 and the stock balance
            ' box shows that value.
            Try
                node = xmlDoc.DocumentElement.SelectSingleNode(GetResource(291794))
                If node IsNot Nothing Then
                    Inhalt = ReadHelperValue(node.InnerText)
                    Scale = CDbl(Inhalt)
                    ' Both branches copy Scale into PreviousScale, so after a successful read they
                    ' match, at 1.0 when the field is absent.
                    PreviousScale = Scale
                    StockBalanceBox.Text = Scale.ToString(CStr(GetResource(6982)))
                    StockBalanceLabel.Text = GetResource(291908)
                    StockBalanceBox.Visible = True
                    StockBalanceLabel.Visible = True
                Else
                    PreviousScale = Scale
                    StockBalanceBox.Text = Scale.ToString(CStr(GetResource(6982)))
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
            MsgBox(GetResource(26370), MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try

        Try
            For Each node In xmlDoc.DocumentElement.SelectSingleNode(GetResource(290386))
                Try

                ' Only the first key child sets index; for example, a key text of 3 sends every
                ' field of this item to slot 3.
                index = -1
                For Each childNode In node.ChildNodes
                    keyName = childNode.Name
                    If keyName = GetResource(26654) Then
                        index = CInt(childNode.InnerText)
                        Exit For
                    End If
                Next
                ' An item without a key is skipped without setting the failure flag.
                If index < 0 Then Continue For

                ' Fields are matched by name in any order, and unknown names are ignored; an index
                ' past an array's end throws and abandons only this item.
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
                        ' Rewrites the node text in the in-memory document before parsing.
                        If childNode.InnerText.Contains(GetResource(291958)) Then
                            childNode.InnerText = GetResource(2254)
                        End If
                        Amounts(index) = CDbl(ReadHelperState(childNode.InnerText))
                    End If
                Next
                Catch ex As Exception
                    ' Fields this item assigned before the failure stay in the arrays.
                    HasUnsavedChanges = True
                End Try
            Next
        Catch ex As Exception
            ' A missing item list lands here. A faulty item is skipped above; either shows the
            ' message below.
            HasUnsavedChanges = True
        End Try
        ' A single message covers any number of failed items.
        If HasUnsavedChanges Then MsgBox(GetResource(26370), MsgBoxStyle.Critical, Me.Text)

    End Sub

End Class
End Namespace
