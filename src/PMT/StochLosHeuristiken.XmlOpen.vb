' Loads a parameter file into the form by first checking the root element and its second child,
' then clearing the three per-row arrays. It then reads four scalar settings into fields and their
' text boxes. Finally it fills the arrays row by row from each ParameterLosItemID element.
Imports System.Xml
Imports System.Resources
Namespace PMT
Partial Public Class StochLosHeuristiken
    Inherits System.Windows.Forms.Form

    '*** (Moegliche Verteilungs-) Parameter des Verfahrens ***
    Dim InitialTemperature As Single
    Dim ParameterLosItemIDs As Integer()
    ''' <summary>
    ''' Reset to False on each open and set True only when filling the arrays throws.
    ''' </summary>
    Dim IsDirty As Boolean

    Public Sub OpenXMLFile(Pfaddateiname As String)
        Dim loXml As New XmlDocument
        Dim loXmlInput As XmlNode = Nothing
        Dim loXmlChild As XmlNode = Nothing
        Dim liGridZeile As Integer
        Dim lsIndexName As String
        Dim lsAttributeName As String

        IsDirty = False
        loXml.Load(Pfaddateiname)

        '*** Aufbau der Datei pruefen
        If loXml.DocumentElement.Name <> "stochlosheuristik" Then
            MsgBox("Die ausgewählte Datei ist keine gültige Parameterdatei.", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If
        ' The root is found whether or not an XML declaration comes before it; its second child
        ' must be the parameter element.
        If loXml.DocumentElement.ChildNodes.Count <= 1 OrElse loXml.DocumentElement.ChildNodes(1).Name <> "parameter" Then
            MsgBox("Die ausgewählte Datei ist keine gültige Parameterdatei.", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        ' Zeroing every slot means rows missing from the file read 0 instead of values from a
        ' previously opened file; the array lengths stay as they are.
        Array.Clear(BaseValues, 0, BaseValues.Length)
        Array.Clear(MaxStocks, 0, MaxStocks.Length)
        Array.Clear(ParameterLosItemIDs, 0, ParameterLosItemIDs.Length)

        '*** Daten in Gridtabelle schreiben
        Me.fgProt.Rows.Count = 0

        '*** Iterations [Integer] 
        loXmlInput = loXml.DocumentElement.SelectSingleNode("iterations")
        ' A missing element leaves loXmlInput as Nothing, so InnerText throws here; no Try covers
        ' these four reads.
        IterationCount = CInt(loXmlInput.InnerText)
        Me.NPbox.Text = CStr(IterationCount)

        loXmlInput = loXml.DocumentElement.SelectSingleNode("increment")
        Increment = CSng(loXmlInput.InnerText)
        Me.Sbox.Text = CStr(Increment)

        loXmlInput = loXml.DocumentElement.SelectSingleNode("average")
        AverageValue = CSng(loXmlInput.InnerText)
        Me.Hbox.Text = CStr(AverageValue)

        loXmlInput = loXml.DocumentElement.SelectSingleNode("cactivation")
        InitialTemperature = CSng(loXmlInput.InnerText)
        Me.Betaziel.Text = CStr(InitialTemperature)

        Me.CVBox.Text = Nothing

        Try
            '*** Iteration über die einzelnen XMLNodes
            For Each loXmlInput In loXml.DocumentElement.SelectNodes("ParameterLosItemID")

                ' The index is found first so the next loop writes to the right row whatever the
                ' child order; without an index child, liGridZeile keeps the previous element's
                ' row (0 for the first).
                For Each loXmlChild In loXmlInput.ChildNodes
                    lsIndexName = loXmlChild.Name
                    If lsIndexName = "index" Then
                        liGridZeile = CInt(loXmlChild.InnerText)
                        Exit For
                    End If
                Next

                '*** Iteration über die Attribute (Name) im Attribute Item
                For Each loXmlChild In loXmlInput.ChildNodes

                    lsAttributeName = loXmlChild.Name
                    Select Case lsAttributeName

                        Case "paramprod"
                            BaseValues(liGridZeile) = CSng(FixedToSingle(loXmlChild.InnerText))
                        Case "paramfirstprod"
                            MaxStocks(liGridZeile) = CSng(FixedToSingle(loXmlChild.InnerText))
                        Case "paramlositemid"
                            ParameterLosItemIDs(liGridZeile) = CInt(loXmlChild.InnerText)
                    End Select
                Next
            Next
        Catch ex As Exception
            ' The first error, such as an index outside the arrays, stops all remaining elements;
            ' rows already written are kept, and the flag marks the load as partial.
            IsDirty = True
        End Try

    End Sub


End Class
End Namespace
