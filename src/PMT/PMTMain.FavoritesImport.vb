' Lets the user pick an XML file and replaces the favorites list in Geometry.UiDefaults with
' attribute values read from it. ImportFavoritesFromXml shows the form's open-file dialog and
' clears the list only after the user confirms. It then streams the file with an XmlReader, adding
' each non-empty value of a matching attribute on a matching element. A read error is shown in a
' message box and keeps whatever entries were added before it. Every confirmed import closes the
' reader and calls Favoritenaktualisieren, whether or not parsing failed.
Imports System.Xml

Namespace PMT
Partial Public Class PMTMain
    Inherits System.Windows.Forms.Form

    Private Sub ImportFavoritesFromXml()
        Dim XMLFilePath As String = ""
        Dim openXMLDialog As OpenFileDialog
        Dim tempXMLTextReader As XmlReader
        Dim tempCurrentAttribute As String

        ' Reuses the form's OpenFileDialog1 component rather than creating a dialog, so the
        ' properties set below remain on that instance after this method returns.
        openXMLDialog = OpenFileDialog1
        openXMLDialog.DefaultExt = ""
        openXMLDialog.Filter = ""
        ' The dialog refuses names of files that do not exist, so the path handed to the reader
        ' named an existing file when it was chosen.
        openXMLDialog.CheckFileExists = True
        ' The dialog title comes from the localization state, and the same text later serves as
        ' the caption of the error message box.
        openXMLDialog.Title = Localization.SharedState.FileFilter
        If XMLFilePath = "" Then
            openXMLDialog.FileName = "C:\"
        Else
            openXMLDialog.FileName = XMLFilePath
        End If
        ' Only an OK result continues; cancelling leaves the favorites list untouched.
        If (openXMLDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
            XMLFilePath = openXMLDialog.FileName
            ' The list is cleared before parsing starts, so an import replaces the favorites
            ' rather than merging with them. A file that fails part-way leaves the list empty or
            ' partly filled.
            Geometry.UiDefaults.Favorites.Clear()
            ' Clearing XmlResolver stops the reader from fetching external resources, such as a
            ' referenced DTD, while reading.
            tempXMLTextReader = New XmlTextReader(XMLFilePath) With {.XmlResolver = Nothing}
            Try
                Do While tempXMLTextReader.Read()
                    ' Only element start nodes are examined; end tags, text, comments and other
                    ' node kinds pass through the loop unchanged.
                    Dim tempCurrentNodeType As XmlNodeType = tempXMLTextReader.NodeType
                    Select Case CType(tempCurrentNodeType, XmlNodeType)
                        Case XmlNodeType.Element
                            ' Elements that fail this name test are skipped together with all
                            ' their attributes.
                            If tempXMLTextReader.Name = "" Then
                                If tempXMLTextReader.AttributeCount > 0 Then
                                    ' MoveToNextAttribute walks the element's attributes in
                                    ' document order, leaving the reader on each attribute so that
                                    ' Name and Value refer to it. The next Read call continues
                                    ' normally from there.
                                    Do While tempXMLTextReader.MoveToNextAttribute()
                                        tempCurrentAttribute = tempXMLTextReader.Name
                                        ' Every case below performs the same add, and only the
                                        ' first case that matches an attribute name runs.
                                        Select Case tempCurrentAttribute
                                            Case ""
                                                ' Empty values are skipped, but a value made only of
                                                ' spaces passes this test.
                                                If tempXMLTextReader.Value <> "" Then
                                                    ' The first argument is the raw attribute value and
                                                    ' the second is its trimmed, upper-cased copy. For
                                                    ' example, a value of " ab c " is added as (" ab c
                                                    ' ", "AB C").
                                                    Geometry.UiDefaults.Favorites.Add(tempXMLTextReader.Value, UCase(Trim(tempXMLTextReader.Value)))
                                                End If
                                            Case ""
                                                If tempXMLTextReader.Value <> "" Then
                                                    Geometry.UiDefaults.Favorites.Add(tempXMLTextReader.Value, UCase(Trim(tempXMLTextReader.Value)))
                                                End If
                                            Case ""
                                                If tempXMLTextReader.Value <> "" Then
                                                    Geometry.UiDefaults.Favorites.Add(tempXMLTextReader.Value, UCase(Trim(tempXMLTextReader.Value)))
                                                End If
                                            Case ""
                                                If tempXMLTextReader.Value <> "" Then
                                                    Geometry.UiDefaults.Favorites.Add(tempXMLTextReader.Value, UCase(Trim(tempXMLTextReader.Value)))
                                                End If
                                            Case ""
                                                If tempXMLTextReader.Value <> "" Then
                                                    Geometry.UiDefaults.Favorites.Add(tempXMLTextReader.Value, UCase(Trim(tempXMLTextReader.Value)))
                                                End If
                                            Case ""
                                                If tempXMLTextReader.Value <> "" Then
                                                    Geometry.UiDefaults.Favorites.Add(tempXMLTextReader.Value, UCase(Trim(tempXMLTextReader.Value)))
                                                End If
                                            Case ""
                                                If tempXMLTextReader.Value <> "" Then
                                                    Geometry.UiDefaults.Favorites.Add(tempXMLTextReader.Value, UCase(Trim(tempXMLTextReader.Value)))
                                                End If
                                            Case ""
                                                If tempXMLTextReader.Value <> "" Then
                                                    Geometry.UiDefaults.Favorites.Add(tempXMLTextReader.Value, UCase(Trim(tempXMLTextReader.Value)))
                                                End If
                                            Case ""
                                                If tempXMLTextReader.Value <> "" Then
                                                    Geometry.UiDefaults.Favorites.Add(tempXMLTextReader.Value, UCase(Trim(tempXMLTextReader.Value)))
                                                End If
                                            Case ""
                                                If tempXMLTextReader.Value <> "" Then
                                                    Geometry.UiDefaults.Favorites.Add(tempXMLTextReader.Value, UCase(Trim(tempXMLTextReader.Value)))
                                                End If
                                            Case ""
                                                If tempXMLTextReader.Value <> "" Then
                                                    Geometry.UiDefaults.Favorites.Add(tempXMLTextReader.Value, UCase(Trim(tempXMLTextReader.Value)))
                                                End If
                                            Case ""
                                                If tempXMLTextReader.Value <> "" Then
                                                    Geometry.UiDefaults.Favorites.Add(tempXMLTextReader.Value, UCase(Trim(tempXMLTextReader.Value)))
                                                End If
                                            Case ""
                                                If tempXMLTextReader.Value <> "" Then
                                                    Geometry.UiDefaults.Favorites.Add(tempXMLTextReader.Value, UCase(Trim(tempXMLTextReader.Value)))
                                                End If
                                            Case ""
                                                If tempXMLTextReader.Value <> "" Then
                                                    Geometry.UiDefaults.Favorites.Add(tempXMLTextReader.Value, UCase(Trim(tempXMLTextReader.Value)))
                                                End If
                                            Case ""
                                                If tempXMLTextReader.Value <> "" Then
                                                    Geometry.UiDefaults.Favorites.Add(tempXMLTextReader.Value, UCase(Trim(tempXMLTextReader.Value)))
                                                End If
                                            Case ""
                                                If tempXMLTextReader.Value <> "" Then
                                                    Geometry.UiDefaults.Favorites.Add(tempXMLTextReader.Value, UCase(Trim(tempXMLTextReader.Value)))
                                                End If
                                        End Select
                                    Loop
                                End If
                            End If
                    End Select
                Loop
            Catch ex As Exception
                ' Any exception in the loop, whether from malformed XML or from Add, ends the
                ' import at that node. The message is shown here and is not rethrown, so execution
                ' goes on to close the reader.
                MessageBox.Show(Me, ex.Message, openXMLDialog.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            tempXMLTextReader.Close()
            tempXMLTextReader = Nothing
            ' This call runs after every confirmed import, including one that stopped on an error,
            ' so it sees whatever entries were added before the failure.
            Favoritenaktualisieren()
        End If
    End Sub

End Class
End Namespace
