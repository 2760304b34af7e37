' Runs a one-time settings check at startup, rebuilds the favorites collection, and exports that
' collection to an XML file the user picks. Three pieces of state link the methods.
' AppResources.FontDefaults.SettingsVersion holds the stored settings version.
' Geometry.UiDefaults.Favorites is the collection that Favoritenaktualisieren fills and the export
' reads. AppResources.FontDefaults.CurrentFilePath keeps the last chosen export path. The export
' writes a fixed layout: two nested elements, with sixteen attributes on the inner one.
Option Strict Off
Option Explicit On

Imports System.Xml

Namespace PMT
Partial Public Class PMTMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' KachelfarbenAnpassen runs only when the stored version matches resource 41948; the favorites
    ''' refresh at the end runs every time.
    ''' </summary>
    Private Sub RunStartupChecks(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If CompareStrings(AppResources.FontDefaults.SettingsVersion, GetItemByIndex(41948), False) = 0 Then
            KachelfarbenAnpassen()
        End If

        ' The new version is written after the comparison, so this run's check sees the old value
        ' and later runs compare against the new one.
        AppResources.FontDefaults.SettingsVersion = GetItemByIndex(223666)

        Favoritenaktualisieren()
    End Sub

    ''' <summary>
    ''' Clearing first means Favoritenaktualisieren rebuilds from an empty collection. Any exception
    ''' from either step is discarded, which can leave the collection empty or partly filled.
    ''' </summary>
    Private Sub RefreshFavoritesSafely()
        Try
            ClearCollection(Geometry.UiDefaults.Favorites)

            Favoritenaktualisieren()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes nothing if the dialog is not confirmed with OK; otherwise it overwrites the chosen
    ''' file with the current favorites.
    ''' </summary>
    Private Sub ExportFavoritesToXml()
        Dim encoding As System.Text.UnicodeEncoding
        Dim defaultName As String
        Dim dialog As SaveFileDialog
        Dim writer As XmlTextWriter

        ' UnicodeEncoding with default settings is UTF-16 little-endian with a byte-order mark, so
        ' the file and its XML declaration are UTF-16.
        encoding = New System.Text.UnicodeEncoding()
        defaultName = CStr(GetItemByIndex(238032))

        dialog = CType(GetSaveFileDialog(Me), SaveFileDialog)
        SetDefaultExtension(dialog, GetItemByIndex(25320))
        SetFileFilter(dialog, GetItemByIndex(238076))
        SetDialogTitle(dialog, ResourceKeys.CellText.XmlFilter)

        If CompareStrings(defaultName, "", False) = 0 Then
            SetFileName(dialog, "")
        Else
            SetFileName(dialog, defaultName)
        End If

        ' On cancel, CurrentFilePath keeps its previous value and no file is opened.
        If ShowFileDialog(dialog, Me) <> DialogResult.OK Then
            Exit Sub
        End If

        ' The path is saved in shared state before the writer opens it, and it stays there after
        ' the export finishes.
        AppResources.FontDefaults.CurrentFilePath = GetSelectedFileName(dialog)

        writer = New XmlTextWriter(CStr(AppResources.FontDefaults.CurrentFilePath), encoding)
        SetXmlFormatting(writer, System.Xml.Formatting.Indented)
        SetXmlIndentation(writer, 4)

        WriteXmlStartDocument(writer)
        ' The two elements nest, and every attribute below attaches to the inner one, since no
        ' element is closed until after the last attribute.
        WriteXmlStartElement(writer, GetItemByIndex(234798))
        WriteXmlStartElement(writer, GetItemByIndex(235688))

        ' Slot k takes collection item k (1-based) only when the count exceeds k−1; otherwise it
        ' gets an empty value. For example, with 3 favorites, slots 1–3 hold items 1–3 and slots
        ' 4–16 are empty strings. Every slot is written in every case, so the file always has
        ' sixteen attributes.
        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 0 Then
            WriteXmlAttribute(writer, GetItemByIndex(235706), "")
        Else
            WriteXmlAttribute(writer, GetItemByIndex(235706), GetCollectionItem(Geometry.UiDefaults.Favorites, 1).ToString())
        End If

        ' Slot 2 needs at least two favorites; each later block raises the threshold by one.
        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 1 Then
            WriteXmlAttribute(writer, GetItemByIndex(235722), "")
        Else
            WriteXmlAttribute(writer, GetItemByIndex(235722), GetCollectionItem(Geometry.UiDefaults.Favorites, 2).ToString())
        End If

        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 2 Then
            WriteXmlAttribute(writer, GetItemByIndex(235738), "")
        Else
            WriteXmlAttribute(writer, GetItemByIndex(235738), GetCollectionItem(Geometry.UiDefaults.Favorites, 3).ToString())
        End If

        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 3 Then
            WriteXmlAttribute(writer, GetItemByIndex(235754), "")
        Else
            WriteXmlAttribute(writer, GetItemByIndex(235754), GetCollectionItem(Geometry.UiDefaults.Favorites, 4).ToString())
        End If

        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 4 Then
            WriteXmlAttribute(writer, GetItemByIndex(235770), "")
        Else
            WriteXmlAttribute(writer, GetItemByIndex(235770), GetCollectionItem(Geometry.UiDefaults.Favorites, 5).ToString())
        End If

        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 5 Then
            WriteXmlAttribute(writer, GetItemByIndex(235786), "")
        Else
            WriteXmlAttribute(writer, GetItemByIndex(235786), GetCollectionItem(Geometry.UiDefaults.Favorites, 6).ToString())
        End If

        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 6 Then
            WriteXmlAttribute(writer, GetItemByIndex(235802), "")
        Else
            WriteXmlAttribute(writer, GetItemByIndex(235802), GetCollectionItem(Geometry.UiDefaults.Favorites, 7).ToString())
        End If

        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 7 Then
            WriteXmlAttribute(writer, GetItemByIndex(235818), "")
        Else
            WriteXmlAttribute(writer, GetItemByIndex(235818), GetCollectionItem(Geometry.UiDefaults.Favorites, 8).ToString())
        End If

        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 8 Then
            WriteXmlAttribute(writer, GetItemByIndex(235834), "")
        Else
            WriteXmlAttribute(writer, GetItemByIndex(235834), GetCollectionItem(Geometry.UiDefaults.Favorites, 9).ToString())
        End If

        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 9 Then
            WriteXmlAttribute(writer, GetItemByIndex(235850), "")
        Else
            WriteXmlAttribute(writer, GetItemByIndex(235850), GetCollectionItem(Geometry.UiDefaults.Favorites, 10).ToString())
        End If

        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 10 Then
            WriteXmlAttribute(writer, GetItemByIndex(235868), "")
        Else
            WriteXmlAttribute(writer, GetItemByIndex(235868), GetCollectionItem(Geometry.UiDefaults.Favorites, 11).ToString())
        End If

        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 11 Then
            WriteXmlAttribute(writer, GetItemByIndex(235886), "")
        Else
            WriteXmlAttribute(writer, GetItemByIndex(235886), GetCollectionItem(Geometry.UiDefaults.Favorites, 12).ToString())
        End If

        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 12 Then
            WriteXmlAttribute(writer, GetItemByIndex(235904), "")
        Else
            WriteXmlAttribute(writer, GetItemByIndex(235904), GetCollectionItem(Geometry.UiDefaults.Favorites, 13).ToString())
        End If

        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 13 Then
            WriteXmlAttribute(writer, GetItemByIndex(235922), "")
        Else
            WriteXmlAttribute(writer, GetItemByIndex(235922), GetCollectionItem(Geometry.UiDefaults.Favorites, 14).ToString())
        End If

        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 14 Then
            WriteXmlAttribute(writer, GetItemByIndex(235940), "")
        Else
            WriteXmlAttribute(writer, GetItemByIndex(235940), GetCollectionItem(Geometry.UiDefaults.Favorites, 15).ToString())
        End If

        If GetCollectionCount(Geometry.UiDefaults.Favorites) <= 15 Then
            WriteXmlAttribute(writer, GetItemByIndex(235958), "")
        Else
            ' Item 16 is the last one read; favorites past the sixteenth are not exported.
            WriteXmlAttribute(writer, GetItemByIndex(235958), GetCollectionItem(Geometry.UiDefaults.Favorites, 16).ToString())
        End If

        ' The end tags close the inner element and then the outer one, the reverse of the order
        ' they were opened in.
        WriteXmlEndElement(writer)
        WriteXmlEndElement(writer)
        ' Closing the writer flushes the buffered XML to the file and releases its handle.
        CloseXmlWriter(writer)
        writer = Nothing
    End Sub

End Class
End Namespace
