' Loads saved user interface settings from an XML file beside the per-user application data folder
' and writes them into shared settings on Geometry.UiDefaults and Helpers.FlexGridHelpers.
' ParseXmlSettings reads the file forward-only and matches each element's name against a string
' fetched through GetItemByIndex. It converts the attribute values into booleans, numbers, a mode,
' a delimiter and entries in Favorites. Only after the whole file is read without an exception
' does it call TileAendern and Favoritenaktualisieren. Any exception ends parsing early, so
' settings already read stay set and the rest keep their earlier values.
Imports System.IO
Imports System.Xml

Namespace PMT
    Partial Public Class PMTMain
        Inherits System.Windows.Forms.Form

#Region " Program Project Data 1|1|0|3|0|0|0|0 "

        ''' <summary>
        ''' Its results are all side effects on shared settings. Elements are handled in file order,
        ''' so a name that appears twice overwrites the earlier value. Each call appends to
        ''' Favorites, and nothing here clears it first.
        ''' </summary>
        Private Sub ParseXmlSettings()

            Dim reader As XmlReader
            Dim nodeType As XmlNodeType
            Dim optionName As String
            Dim sizeName As String
            Dim modeName As String
            Dim scaleName As String
            Dim flagName As String
            Dim layoutName As String
            Dim paddingName As String
            Dim delimiterName As String
            Dim itemName As String

            ' The path is the parent of Application.UserAppDataPath joined by plain string
            ' concatenation, which inserts no separator, to a looked-up name. Setting XmlResolver
            ' to Nothing stops the reader from fetching any external DTD or entity the file
            ' references.
            reader = New XmlTextReader(Path.GetDirectoryName(Application.UserAppDataPath) & GetItemByIndex(234764)) With {.XmlResolver = Nothing}
            ' Scale13 is set to 11 before parsing, so it keeps that value when the file has no
            ' matching element or parsing stops before reaching it.
            Geometry.UiDefaults.Scale13 = 11
            Try
                ' Read visits every node in document order, but only Element nodes are handled, so
                ' text, comments and end tags are passed over. After the code moves onto
                ' attributes, the next Read continues with the node that follows the element.
                While reader.Read()
                    nodeType = reader.NodeType
                    Select Case nodeType

                        Case XmlNodeType.Element
                            ' For single-attribute elements, MoveToNextAttribute moves to the
                            ' element's first attribute, and its value is used whatever that
                            ' attribute is called. If the element has no attributes, the reader
                            ' stays on the element, whose Value is empty, so the conversion throws
                            ' and parsing ends in the Catch.
                            If reader.Name = GetItemByIndex(234816) Then
                                reader.MoveToNextAttribute()
                                ' CBool accepts "True" or "False" in any letter case, or a number,
                                ' where 0 gives False and any other number gives True. Any other
                                ' text throws InvalidCastException.
                                Geometry.UiDefaults.showHelpHints = CBool(reader.Value)
                            End If
                            ' Once the reader has moved onto an attribute, reader.Name returns the
                            ' attribute's name, so this test and the later ones in the same Case
                            ' compare against that name rather than the element's.
                            If reader.Name = GetItemByIndex(234862) Then
                                reader.MoveToNextAttribute()
                                ' CDbl parses with the current culture, so a value such as "1.5"
                                ' can be read differently on a system whose decimal separator is
                                ' not a period.
                                Geometry.UiDefaults.Scale10 = CDbl(reader.Value)
                            End If
                            If reader.Name = GetItemByIndex(234892) Then
                                reader.MoveToNextAttribute()
                                Geometry.UiDefaults.Scale13 = CDbl(reader.Value)
                            End If
                            If reader.Name = GetItemByIndex(234924) Then
                                reader.MoveToNextAttribute()
                                Geometry.UiDefaults.Scale8 = CDbl(reader.Value)
                            End If
                            If reader.Name = GetItemByIndex(234958) Then
                                reader.MoveToNextAttribute()
                                ' This BatchSize belongs to FlexGridHelpers and is separate from
                                ' the Geometry.UiDefaults.BatchSize set later. CInt on a string
                                ' rounds a fraction to the nearest integer, with halves going to
                                ' the even number.
                                Helpers.FlexGridHelpers.BatchSize = CInt(reader.Value)
                            End If
                            If reader.Name = GetItemByIndex(234988) Then
                                reader.MoveToNextAttribute()
                                Helpers.FlexGridHelpers.Opacity = CSng(reader.Value)
                            End If
                            If reader.Name = GetItemByIndex(235062) Then
                                reader.MoveToNextAttribute()
                                Helpers.FlexGridHelpers.EnabledFlag = CBool(reader.Value)
                            End If
                            If reader.Name = GetItemByIndex(235110) Then
                                reader.MoveToNextAttribute()
                                Geometry.UiDefaults.IsVisibleFlag = CBool(reader.Value)
                            End If
                            If reader.Name = GetItemByIndex(235084) Then
                                reader.MoveToNextAttribute()
                                Geometry.UiDefaults.IsLockedFlag = CBool(reader.Value)
                            End If
                            If reader.Name = GetItemByIndex(235144) Then
                                reader.MoveToNextAttribute()
                                Geometry.UiDefaults.IsActiveFlag = CBool(reader.Value)
                            End If
                            If reader.Name = GetItemByIndex(235170) Then
                                reader.MoveToNextAttribute()
                                Geometry.UiDefaults.Option1Enabled = CBool(reader.Value)
                            End If
                            If reader.Name = GetItemByIndex(235202) Then
                                reader.MoveToNextAttribute()
                                Geometry.UiDefaults.Option2Enabled = CBool(reader.Value)
                            End If
                            If reader.Name = GetItemByIndex(235226) Then
                                reader.MoveToNextAttribute()
                                Geometry.UiDefaults.Option3Enabled = CBool(reader.Value)
                            End If
                            If reader.Name = GetItemByIndex(235356) Then
                                ' Multi-attribute elements loop over all their attributes, so
                                ' attribute order does not matter, and the Select passes over any
                                ' attribute it does not recognise.
                                Do While reader.MoveToNextAttribute()
                                    optionName = reader.Name
                                    Select Case optionName
                                        Case GetItemByIndex(235376)
                                            ' Val never throws, because it reads the leading
                                            ' number and stops at the first character it cannot
                                            ' use. So "1" and "2x" give True, while "", "abc" and
                                            ' "0" give False.
                                            Geometry.UiDefaults.Option4Enabled = Val(reader.Value) <> 0
                                        Case GetItemByIndex(235418)
                                            Geometry.UiDefaults.Option5Enabled = Val(reader.Value) <> 0
                                    End Select
                                Loop
                            End If
                            If reader.Name = GetItemByIndex(235278) Then
                                Do While reader.MoveToNextAttribute()
                                    sizeName = reader.Name
                                    Select Case sizeName
                                        Case GetItemByIndex(208406)
                                            ' CInt(Val(...)) tolerates text after the number and
                                            ' rounds the result: "3.6" gives 4, "2.5" gives 2 by
                                            ' banker's rounding, and a non-numeric value gives 0.
                                            ' A value outside the Integer range throws
                                            ' OverflowException.
                                            Geometry.UiDefaults.BatchSize = CInt(Val(reader.Value))
                                        Case GetItemByIndex(208360)
                                            Geometry.UiDefaults.ColumnCount = CInt(Val(reader.Value))
                                        Case GetItemByIndex(207700)
                                            Geometry.UiDefaults.SlotCount = CInt(Val(reader.Value))
                                        Case GetItemByIndex(207684)
                                            Geometry.UiDefaults.LevelCount = CInt(Val(reader.Value))
                                    End Select
                                Loop
                            End If
                            If reader.Name = GetItemByIndex(235312) Then
                                Do While reader.MoveToNextAttribute()
                                    modeName = reader.Name
                                    If modeName = GetItemByIndex(235336) Then
                                        ' Only the matching attribute is converted. Unlike the
                                        ' Val-based reads above, CInt throws on non-numeric text,
                                        ' and the integer is then mapped through ToModeSetting.
                                        Geometry.UiDefaults.ModeSetting = ToModeSetting(CInt(reader.Value))
                                    End If
                                Loop
                            End If
                            If reader.Name = GetItemByIndex(235464) Then
                                Do While reader.MoveToNextAttribute()
                                    scaleName = reader.Name
                                    Select Case scaleName
                                        Case GetItemByIndex(235502)
                                            Geometry.UiDefaults.ScaleNoneFlag = CBool(reader.Value)
                                        Case GetItemByIndex(235514)
                                            Geometry.UiDefaults.ScaleToFitFlag = CBool(reader.Value)
                                        Case GetItemByIndex(235524)
                                            Geometry.UiDefaults.ScaleToWidthFlag = CBool(reader.Value)
                                        ' The looked-up names used for SlotCount and LevelCount on
                                        ' the size element also name two flags here. Which meaning
                                        ' applies depends on the enclosing element.
                                        Case GetItemByIndex(207700)
                                            Geometry.UiDefaults.ScaleAltFlag = CBool(reader.Value)
                                        Case GetItemByIndex(207684)
                                            Geometry.UiDefaults.ScaleToHeightFlag = CBool(reader.Value)
                                    End Select
                                Loop
                            End If
                            If reader.Name = GetItemByIndex(235534) Then
                                Do While reader.MoveToNextAttribute()
                                    flagName = reader.Name
                                    If flagName = GetItemByIndex(208080) Then
                                        Geometry.UiDefaults.Option6Enabled = CBool(reader.Value)
                                    End If
                                Loop
                            End If
                            ' Each attribute is tested against both names, so one element can
                            ' carry the Option7Enabled flag and the padding value in either order.
                            If reader.Name = GetItemByIndex(130792) Then
                                Do While reader.MoveToNextAttribute()
                                    layoutName = reader.Name
                                    If layoutName = GetItemByIndex(235582) Then
                                        Geometry.UiDefaults.Option7Enabled = CBool(reader.Value)
                                    End If
                                    ' paddingName reads the same attribute that layoutName just
                                    ' read, so the same attribute is compared against the second
                                    ' name.
                                    paddingName = reader.Name
                                    If paddingName = GetItemByIndex(235602) Then
                                        Geometry.UiDefaults.PaddingValue = CInt(reader.Value)
                                    End If
                                Loop
                            End If
                            ' The same looked-up string matches both the element and the attribute
                            ' that holds the delimiter.
                            If reader.Name = GetItemByIndex(235618) Then
                                Do While reader.MoveToNextAttribute()
                                    delimiterName = reader.Name
                                    If delimiterName = GetItemByIndex(235618) Then
                                        ' One particular stored value is replaced by another
                                        ' looked-up string instead of being used as it is. Any
                                        ' other value, including an empty one, becomes the
                                        ' delimiter unchanged.
                                        If reader.Value = GetItemByIndex(209368) Then
                                            Geometry.UiDefaults.delimiter = GetItemByIndex(5522)
                                        Else
                                            Geometry.UiDefaults.delimiter = reader.Value
                                        End If
                                    End If
                                Loop
                            End If
                            ' The AttributeCount test skips elements that have no attributes, so
                            ' the loop runs only when there is something to read.
                            If reader.Name = GetItemByIndex(235688) AndAlso reader.AttributeCount > 0 Then
                                Do While reader.MoveToNextAttribute()
                                    itemName = reader.Name
                                    Select Case itemName
                                        ' Every listed attribute name is handled the same way: its
                                        ' value becomes one more entry in Favorites, in the order
                                        ' the attributes appear.
                                        Case GetItemByIndex(235706)
                                            ' Empty values are skipped, but a value of only spaces
                                            ' is not empty, so it is added and its trimmed
                                            ' upper-case form is "". For example, " abc " passes "
                                            ' abc " together with "ABC".
                                            If reader.Value <> "" Then
                                                Geometry.UiDefaults.Favorites.Add(reader.Value, UCase(Trim(reader.Value)))
                                            End If
                                        Case GetItemByIndex(235722)
                                            If reader.Value <> "" Then
                                                Geometry.UiDefaults.Favorites.Add(reader.Value, UCase(Trim(reader.Value)))
                                            End If
                                        Case GetItemByIndex(235738)
                                            If reader.Value <> "" Then
                                                Geometry.UiDefaults.Favorites.Add(reader.Value, UCase(Trim(reader.Value)))
                                            End If
                                        Case GetItemByIndex(235754)
                                            If reader.Value <> "" Then
                                                Geometry.UiDefaults.Favorites.Add(reader.Value, UCase(Trim(reader.Value)))
                                            End If
                                        Case GetItemByIndex(235770)
                                            If reader.Value <> "" Then
                                                Geometry.UiDefaults.Favorites.Add(reader.Value, UCase(Trim(reader.Value)))
                                            End If
                                        Case GetItemByIndex(235786)
                                            If reader.Value <> "" Then
                                                Geometry.UiDefaults.Favorites.Add(reader.Value, UCase(Trim(reader.Value)))
                                            End If
                                        Case GetItemByIndex(235802)
                                            If reader.Value <> "" Then
                                                Geometry.UiDefaults.Favorites.Add(reader.Value, UCase(Trim(reader.Value)))
                                            End If
                                        Case GetItemByIndex(235818)
                                            If reader.Value <> "" Then
                                                Geometry.UiDefaults.Favorites.Add(reader.Value, UCase(Trim(reader.Value)))
                                            End If
                                        Case GetItemByIndex(235834)
                                            If reader.Value <> "" Then
                                                Geometry.UiDefaults.Favorites.Add(reader.Value, UCase(Trim(reader.Value)))
                                            End If
                                        Case GetItemByIndex(235850)
                                            If reader.Value <> "" Then
                                                Geometry.UiDefaults.Favorites.Add(reader.Value, UCase(Trim(reader.Value)))
                                            End If
                                        Case GetItemByIndex(235868)
                                            If reader.Value <> "" Then
                                                Geometry.UiDefaults.Favorites.Add(reader.Value, UCase(Trim(reader.Value)))
                                            End If
                                        Case GetItemByIndex(235886)
                                            If reader.Value <> "" Then
                                                Geometry.UiDefaults.Favorites.Add(reader.Value, UCase(Trim(reader.Value)))
                                            End If
                                        Case GetItemByIndex(235904)
                                            If reader.Value <> "" Then
                                                Geometry.UiDefaults.Favorites.Add(reader.Value, UCase(Trim(reader.Value)))
                                            End If
                                        Case GetItemByIndex(235922)
                                            If reader.Value <> "" Then
                                                Geometry.UiDefaults.Favorites.Add(reader.Value, UCase(Trim(reader.Value)))
                                            End If
                                        Case GetItemByIndex(235940)
                                            If reader.Value <> "" Then
                                                Geometry.UiDefaults.Favorites.Add(reader.Value, UCase(Trim(reader.Value)))
                                            End If
                                        Case GetItemByIndex(235958)
                                            If reader.Value <> "" Then
                                                Geometry.UiDefaults.Favorites.Add(reader.Value, UCase(Trim(reader.Value)))
                                            End If
                                    End Select
                                Loop
                            End If
                            If reader.Name = GetItemByIndex(235976) AndAlso reader.AttributeCount > 0 Then
                                Do While reader.MoveToNextAttribute()
                                Loop
                            End If

                    End Select
                End While
                ' These two calls run only when the loop completes. An exception skips them, so
                ' the form is refreshed only after a fully read file.
                TileAendern()
                Favoritenaktualisieren()
                reader.Close()

            Catch ex As Exception
                ' Closing the reader on this path as well releases the file after a failure. The
                ' exception itself is discarded, so the caller is not told that the read failed.
                reader.Close()
            End Try
            reader = Nothing
        End Sub

#End Region

    End Class
End Namespace
