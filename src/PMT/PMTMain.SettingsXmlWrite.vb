' Saves the settings held in Geometry.UiDefaults and Helpers.FlexGridHelpers to an indented UTF-16
' XML file. Each group of settings becomes one child element under a single root element, and each
' value is stored as an attribute text produced by ToString. Element and attribute names are not
' literals: each one is fetched by an index passed to GetItemByIndex, so that lookup decides the
' file's layout. The writer calls must stay strictly nested: the document is started, the root is
' opened, each child is opened, given its attributes and closed, and then the root and the writer
' are closed.
Imports System.Text
Imports System.Xml

Namespace PMT
Partial Public Class PMTMain
    Inherits Form

    ''' <summary>
    ''' Runs from top to bottom on a single writer, with no branching except for the delimiter value
    ''' and the favorite slots. The file is replaced each time rather than merged with an earlier
    ''' one.
    ''' </summary>
    Private Sub WriteSettingsXml()
        Dim file As XmlTextWriter
        Dim i As Integer
        Dim sFullFilesFolder As String
        ' UnicodeEncoding with its default settings gives little-endian UTF-16, and the XML
        ' declaration written later names that encoding.
        Dim Unicode As New UnicodeEncoding

        ' Takes only the directory part of the path returned by GetUserAppDataPath, so the file is
        ' written one level above that path.
        sFullFilesFolder = CStr(GetDirectoryName(GetUserAppDataPath()))
        ' The folder and the looked-up file name are joined with ConcatStrings rather than a
        ' path-combining call, so any separator between them must come from the looked-up string.
        ' Constructing an XmlTextWriter on a path creates the file, or overwrites it if it already
        ' exists.
        file = New XmlTextWriter(CStr(ConcatStrings(sFullFilesFolder, GetItemByIndex(234764))), Unicode)
        SetXmlFormatting(file, Formatting.Indented)
        ' An indentation of 4 only has an effect because the formatting has just been set to
        ' Indented.
        SetXmlIndentation(file, 4)
        ' The XML declaration must be written before any element is started.
        WriteXmlStartDocument(file)
        ' This root element stays open until the matching end call just before the writer is
        ' closed.
        WriteXmlStartElement(file, GetItemByIndex(234798))

        WriteXmlStartElement(file, GetItemByIndex(234816))
        WriteXmlAttribute(file, GetItemByIndex(234830), Geometry.UiDefaults.showHelpHints.ToString())
        WriteXmlEndElement(file)

        WriteXmlStartElement(file, GetItemByIndex(234862))
        ' Here the element and its attribute use the same index, so changing that one entry
        ' renames both.
        WriteXmlAttribute(file, GetItemByIndex(234862), Geometry.UiDefaults.Scale10.ToString())
        WriteXmlEndElement(file)

        WriteXmlStartElement(file, GetItemByIndex(234892))
        WriteXmlAttribute(file, GetItemByIndex(234892), Geometry.UiDefaults.Scale13.ToString())
        WriteXmlEndElement(file)

        WriteXmlStartElement(file, GetItemByIndex(234924))
        WriteXmlAttribute(file, GetItemByIndex(234924), Geometry.UiDefaults.Scale8.ToString())
        WriteXmlEndElement(file)

        WriteXmlStartElement(file, GetItemByIndex(234958))
        WriteXmlAttribute(file, GetItemByIndex(234958), Helpers.FlexGridHelpers.BatchSize.ToString())
        WriteXmlEndElement(file)

        WriteXmlStartElement(file, GetItemByIndex(234988))
        ' Unlike the elements just above it, this element and its attribute take their names from
        ' different indices.
        WriteXmlAttribute(file, GetItemByIndex(235018), Helpers.FlexGridHelpers.Opacity.ToString())
        WriteXmlEndElement(file)

        WriteXmlStartElement(file, GetItemByIndex(235062))
        WriteXmlAttribute(file, GetItemByIndex(235062), Helpers.FlexGridHelpers.StyleOption.ToString())
        WriteXmlEndElement(file)

        WriteXmlStartElement(file, GetItemByIndex(235084))
        ' The attribute name comes from an index far from the nearby range, so the same name may
        ' also be used elsewhere in the program.
        WriteXmlAttribute(file, GetItemByIndex(98248), Geometry.UiDefaults.IsLockedFlag.ToString())
        WriteXmlEndElement(file)

        WriteXmlStartElement(file, GetItemByIndex(235110))
        WriteXmlAttribute(file, GetItemByIndex(235134), Geometry.UiDefaults.IsVisibleFlag.ToString())
        WriteXmlEndElement(file)

        WriteXmlStartElement(file, GetItemByIndex(235144))
        WriteXmlAttribute(file, GetItemByIndex(58398), Geometry.UiDefaults.IsActiveFlag.ToString())
        WriteXmlEndElement(file)

        WriteXmlStartElement(file, GetItemByIndex(235170))
        WriteXmlAttribute(file, GetItemByIndex(235180), Geometry.UiDefaults.ActiveSetting.ToString())
        WriteXmlEndElement(file)

        WriteXmlStartElement(file, GetItemByIndex(235202))
        WriteXmlAttribute(file, GetItemByIndex(235202), Geometry.UiDefaults.GridSetting.ToString())
        WriteXmlEndElement(file)

        WriteXmlStartElement(file, GetItemByIndex(235226))
        WriteXmlAttribute(file, GetItemByIndex(235242), Geometry.UiDefaults.ExtraSetting.ToString())
        WriteXmlEndElement(file)

        WriteXmlStartElement(file, GetItemByIndex(235278))
        ' This element carries four attributes. Indices 207700 and 207684 appear again on a later
        ' element with different values, which is allowed because they sit on separate elements.
        WriteXmlAttribute(file, GetItemByIndex(208406), Geometry.UiDefaults.BatchSize.ToString())
        WriteXmlAttribute(file, GetItemByIndex(208360), Geometry.UiDefaults.ColumnCount.ToString())
        WriteXmlAttribute(file, GetItemByIndex(207700), Geometry.UiDefaults.SlotCount.ToString())
        WriteXmlAttribute(file, GetItemByIndex(207684), Geometry.UiDefaults.LevelCount.ToString())
        WriteXmlEndElement(file)

        WriteXmlStartElement(file, GetItemByIndex(235312))
        ' The color is stored as the integer returned by ColorToWin32, not as a color name, so
        ' reading it back needs the reverse conversion.
        i = ColorToWin32(Geometry.UiDefaults.BackgroundColor)
        WriteXmlAttribute(file, GetItemByIndex(235336), i.ToString())
        WriteXmlEndElement(file)

        WriteXmlStartElement(file, GetItemByIndex(235356))
        WriteXmlAttribute(file, GetItemByIndex(235376), Geometry.UiDefaults.ViewOption.ToString())
        WriteXmlAttribute(file, GetItemByIndex(235418), Geometry.UiDefaults.ViewMode.ToString())
        WriteXmlEndElement(file)

        WriteXmlStartElement(file, GetItemByIndex(235464))
        ' These five scale values all share one element. The last two reuse attribute names from
        ' the grid element written earlier.
        WriteXmlAttribute(file, GetItemByIndex(235502), Geometry.UiDefaults.ScaleNoneFlag.ToString())
        WriteXmlAttribute(file, GetItemByIndex(235514), Geometry.UiDefaults.ScaleToFitFlag.ToString())
        WriteXmlAttribute(file, GetItemByIndex(235524), Geometry.UiDefaults.ScaleToWidthFlag.ToString())
        WriteXmlAttribute(file, GetItemByIndex(207700), Geometry.UiDefaults.ScaleValue.ToString())
        WriteXmlAttribute(file, GetItemByIndex(207684), Geometry.UiDefaults.ScaleToHeightFlag.ToString())
        WriteXmlEndElement(file)

        WriteXmlStartElement(file, GetItemByIndex(235534))
        WriteXmlAttribute(file, GetItemByIndex(208080), Geometry.UiDefaults.PrintSetting.ToString())
        WriteXmlEndElement(file)

        WriteXmlStartElement(file, GetItemByIndex(130792))
        WriteXmlAttribute(file, GetItemByIndex(235582), Geometry.UiDefaults.MarginValue.ToString())
        WriteXmlAttribute(file, GetItemByIndex(235602), Geometry.UiDefaults.PaddingValue.ToString())
        WriteXmlEndElement(file)

        WriteXmlStartElement(file, GetItemByIndex(235618))
        ' When CompareStrings reports that the delimiter differs from item 5522, the delimiter's
        ' own text is written. When they match, item 209368 is written in its place, so the file
        ' never holds item 5522 itself.
        If CompareStrings(Geometry.UiDefaults.delimiter, GetItemByIndex(5522), False) <> 0 Then
            WriteXmlAttribute(file, GetItemByIndex(235618), GetStringText(Geometry.UiDefaults.delimiter))
        Else
            WriteXmlAttribute(file, GetItemByIndex(235618), GetItemByIndex(209368))
        End If
        WriteXmlEndElement(file)

        WriteXmlStartElement(file, GetItemByIndex(235646))
        WriteXmlAttribute(file, GetItemByIndex(235662), Geometry.UiDefaults.ColumnSetting.ToString())
        WriteXmlAttribute(file, GetItemByIndex(235672), Geometry.UiDefaults.RowCount.ToString())
        WriteXmlEndElement(file)

        WriteXmlStartElement(file, GetItemByIndex(235688))
        ' Exactly 16 favorite attributes are always written. Slot k receives collection item k
        ' (the indexing is 1-based) only when the count is at least k, and an empty string
        ' otherwise. For example, with 3 favorites, slots 1 to 3 get items 1, 2 and 3, and slots 4
        ' to 16 are empty. With a count of zero, every slot is empty, and items beyond 16 are not
        ' saved.
        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 0 Then
            WriteXmlAttribute(file, GetItemByIndex(235706), "")
        Else
            ' GetCollectionItem is called only after the count check above it has shown that
            ' position 1 exists. Each of the following slots follows the same pattern.
            WriteXmlAttribute(file, GetItemByIndex(235706), GetCollectionItem(Geometry.UiDefaults.Favorites, 1).ToString())
        End If
        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 1 Then
            WriteXmlAttribute(file, GetItemByIndex(235722), "")
        Else
            WriteXmlAttribute(file, GetItemByIndex(235722), GetCollectionItem(Geometry.UiDefaults.Favorites, 2).ToString())
        End If
        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 2 Then
            WriteXmlAttribute(file, GetItemByIndex(235738), "")
        Else
            WriteXmlAttribute(file, GetItemByIndex(235738), GetCollectionItem(Geometry.UiDefaults.Favorites, 3).ToString())
        End If
        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 3 Then
            WriteXmlAttribute(file, GetItemByIndex(235754), "")
        Else
            WriteXmlAttribute(file, GetItemByIndex(235754), GetCollectionItem(Geometry.UiDefaults.Favorites, 4).ToString())
        End If
        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 4 Then
            WriteXmlAttribute(file, GetItemByIndex(235770), "")
        Else
            WriteXmlAttribute(file, GetItemByIndex(235770), GetCollectionItem(Geometry.UiDefaults.Favorites, 5).ToString())
        End If
        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 5 Then
            WriteXmlAttribute(file, GetItemByIndex(235786), "")
        Else
            WriteXmlAttribute(file, GetItemByIndex(235786), GetCollectionItem(Geometry.UiDefaults.Favorites, 6).ToString())
        End If
        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 6 Then
            WriteXmlAttribute(file, GetItemByIndex(235802), "")
        Else
            WriteXmlAttribute(file, GetItemByIndex(235802), GetCollectionItem(Geometry.UiDefaults.Favorites, 7).ToString())
        End If
        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 7 Then
            WriteXmlAttribute(file, GetItemByIndex(235818), "")
        Else
            WriteXmlAttribute(file, GetItemByIndex(235818), GetCollectionItem(Geometry.UiDefaults.Favorites, 8).ToString())
        End If
        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 8 Then
            WriteXmlAttribute(file, GetItemByIndex(235834), "")
        Else
            WriteXmlAttribute(file, GetItemByIndex(235834), GetCollectionItem(Geometry.UiDefaults.Favorites, 9).ToString())
        End If
        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 9 Then
            WriteXmlAttribute(file, GetItemByIndex(235850), "")
        Else
            WriteXmlAttribute(file, GetItemByIndex(235850), GetCollectionItem(Geometry.UiDefaults.Favorites, 10).ToString())
        End If
        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 10 Then
            WriteXmlAttribute(file, GetItemByIndex(235868), "")
        Else
            WriteXmlAttribute(file, GetItemByIndex(235868), GetCollectionItem(Geometry.UiDefaults.Favorites, 11).ToString())
        End If
        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 11 Then
            WriteXmlAttribute(file, GetItemByIndex(235886), "")
        Else
            WriteXmlAttribute(file, GetItemByIndex(235886), GetCollectionItem(Geometry.UiDefaults.Favorites, 12).ToString())
        End If
        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 12 Then
            WriteXmlAttribute(file, GetItemByIndex(235904), "")
        Else
            WriteXmlAttribute(file, GetItemByIndex(235904), GetCollectionItem(Geometry.UiDefaults.Favorites, 13).ToString())
        End If
        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 13 Then
            WriteXmlAttribute(file, GetItemByIndex(235922), "")
        Else
            WriteXmlAttribute(file, GetItemByIndex(235922), GetCollectionItem(Geometry.UiDefaults.Favorites, 14).ToString())
        End If
        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 14 Then
            WriteXmlAttribute(file, GetItemByIndex(235940), "")
        Else
            WriteXmlAttribute(file, GetItemByIndex(235940), GetCollectionItem(Geometry.UiDefaults.Favorites, 15).ToString())
        End If
        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 15 Then
            WriteXmlAttribute(file, GetItemByIndex(235958), "")
        Else
            ' Slot 16 is the last one written, so a 17th favorite would be dropped.
            WriteXmlAttribute(file, GetItemByIndex(235958), GetCollectionItem(Geometry.UiDefaults.Favorites, 16).ToString())
        End If
        WriteXmlEndElement(file)

        ' Written as an empty element with no attributes, so the file holds its name only.
        WriteXmlStartElement(file, GetItemByIndex(235976))
        WriteXmlEndElement(file)

        ' Closes the root element. Every child element must already be closed at this point, or
        ' the nesting would end up wrong.
        WriteXmlEndElement(file)
        ' The file is finished only once the writer is closed here.
        CloseXmlWriter(file)
        ' Drops the reference to the closed writer, so it cannot be used again by mistake.
        file = Nothing
    End Sub

End Class
End Namespace
