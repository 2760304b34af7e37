' Loads a saved XML settings file into the form. It checks the document's layout, clears the
' per-index arrays, fills text boxes and scalar fields from single nodes, then fills the arrays
' from repeated item elements. LoadFailed is cleared first and set on a layout mismatch or an
' item-reading exception, so callers test it after the call.
Imports System.Xml

Namespace PMT
Partial Public Class StaticUncertaintyRollend
    Inherits System.Windows.Forms.Form


    Public Sub OpenXMLFile(ByVal Pfaddateiname As String)
        Dim xmlDoc As XmlDocument
        Dim node As XmlNode = Nothing
        Dim einstellung As XmlNode = Nothing
        Dim stelle As Integer
        Dim wert As String
        xmlDoc = New XmlDocument()
        ' With no resolver, external DTDs and entities referenced by the file are not fetched.
        xmlDoc.XmlResolver = Nothing
        LoadFailed = False
        ' A missing or malformed file throws here, outside the Try, so the exception reaches the
        ' caller with LoadFailed still False.
        xmlDoc.Load(Pfaddateiname)
        ' On a mismatch the method sets LoadFailed and returns before Reset, so the dialog's
        ' current inputs stay unchanged.
        If xmlDoc.ChildNodes.Count <= 1 OrElse xmlDoc.ChildNodes(1).Name <> "" Then
            MsgBox("", MsgBoxStyle.Critical, Me.Text)
            LoadFailed = True
            Exit Sub
        End If
        ' The second check looks one level deeper, at the second child of that same node.
        If xmlDoc.ChildNodes(1).ChildNodes.Count <= 1 OrElse xmlDoc.ChildNodes(1).ChildNodes(1).Name <> "" Then
            MsgBox("", MsgBoxStyle.Critical, Me.Text)
            LoadFailed = True
            Exit Sub
        End If
        Reset()
        Array.Clear(Demand, 0, Demand.Length)
        Array.Clear(Deviation, 0, Deviation.Length)
        Array.Clear(ChangeFlags, 0, ChangeFlags.Length)
        Array.Clear(Values, 0, Values.Length)
        node = xmlDoc.DocumentElement.SelectSingleNode("")
        ' These scalar reads are also outside the Try; a missing node or non-numeric text throws
        ' to the caller after Reset has already run.
        _periodCount = CInt(node.InnerText)
        NpBox.Text = CStr(_periodCount)
        node = xmlDoc.DocumentElement.SelectSingleNode("")
        wert = node.InnerText
        SBox.Text = wert
        Budget = CSng(wert)
        node = xmlDoc.DocumentElement.SelectSingleNode("")
        wert = node.InnerText
        HBox.Text = wert
        MaxCapacity = CSng(wert)
        node = xmlDoc.DocumentElement.SelectSingleNode("")
        wert = node.InnerText
        CostFactor = CSng(wert)
        ' Unlike Budget and MaxCapacity, the cost factor is shown reformatted instead of as the
        ' raw file text.
        BetaTarget.Text = Format(CostFactor, "")
        CvBox.Text = Nothing
        Try
            For Each node In xmlDoc.DocumentElement.SelectSingleNode("")
                ' The index is found in a separate pass so it may come after the values. An item
                ' without it is skipped.
                stelle = -1
                For Each einstellung In node.ChildNodes
                    Dim was As String = einstellung.Name
                    If was = "XMLDatei" Then
                        ' The parsed index must fall within each array's bounds; otherwise the
                        ' assignment below throws and the Catch ends the load.
                        stelle = Integer.Parse(einstellung.InnerText)
                        Exit For
                    End If
                Next
                If stelle < 0 Then Continue For
                For Each einstellung In node.ChildNodes
                    Dim was As String = einstellung.Name
                    If was = "ExpUnsicherheit" Then
                        wert = einstellung.InnerText
                        Demand(stelle) = CSng(wert)
                    ElseIf was = "Punkta" Then
                        wert = einstellung.InnerText
                        Deviation(stelle) = CSng(wert)
                    ElseIf was = "Punktb" Then
                        ' The text is read as a float and then rounded, so "1.6" becomes 2 and
                        ' "2.5" becomes 2 under banker's rounding.
                        ChangeFlags(stelle) = CInt(CSng(einstellung.InnerText))
                    ElseIf was = "Punktc" Then
                        Availability(stelle) = CSng(einstellung.InnerText)
                    ElseIf was = "Punktd" Then
                        Values(stelle) = CSng(einstellung.InnerText)
                    End If
                Next
            Next
        Catch fehler As Exception
            ' Items read before the failure keep their values, and later items are not read.
            LoadFailed = True
        End Try

    End Sub
End Class
End Namespace
