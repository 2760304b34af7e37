Imports C1.Win.C1Ribbon

Namespace PMT
Partial Module pomall

    ''' <summary>
    ''' Both blocks swallow every exception. If the menu lookup fails, historyitem stays Nothing, so
    ''' the add loop also fails silently and the menu is left unchanged.
    ''' </summary>
    Public Sub UpdateHistory()
        Dim iCount As Integer
        Dim lastItemNum As Integer
        Dim historyitem As ToolStripMenuItem

        Try
            ' Klassische Menuführung
            historyitem = CType(fPOMain.WinMainMenu.Items("Datei").DropDownItems("MRU"), ToolStripMenuItem)

            ' remove all MRU items
            Do While historyitem.DropDownItems.Count <> 0
                historyitem.DropDownItems.RemoveAt(0)
            Loop


        Catch ex As Exception
        End Try

        Try
            If colMRUFiles.Count > 0 Then

                ' construct menuitems and bind them to their new event handlers
                'create buttons for all entries

                lastItemNum = colMRUFiles.Count
                ' Entries are read from 1 to Count, so colMRUFiles is expected to be 1-based.
                For iCount = 1 To lastItemNum
                    'has to be done otherwise its not working
                    AddHandler CType(historyitem.DropDownItems.Add(colMRUFiles.Item(iCount).ToString()), ToolStripDropDownItem).Click, AddressOf MruItem_Click
                Next

            End If


        Catch ex As Exception
            'change error catch to internal catch, because it writes each erro in the logging file
        End Try

    End Sub


    Public Sub CreateRecentDocumentList()
        Dim riItem As RibbonListItem
        Dim iCount As Integer
        Dim valuestring As String
        Dim iCount2 As Integer

        riItem = New RibbonListItem(New RibbonLabel(""))

        ' Cleared first so that repeated calls do not pile up duplicate entries, separators or
        ' help items.
        fPOMain.RCMain.ApplicationMenu.RightPaneItems.Clear()

        ' With no files, the pane holds only the separator and the help entry.
        If colMRUFiles.Count > 0 Then
            iCount2 = colMRUFiles.Count
            For iCount = 1 To iCount2
                'build label for user readable output
                valuestring = colMRUFiles.Item(iCount).ToString()

                'Define new MRUListItem for RibbonList
                riItem = New RibbonListItem
                riItem.Items.Add(New RibbonLabel(valuestring))

                'Set the tooltip of the new item in the MRUList list
                riItem.ToolTip = valuestring

                'Add the new menu item to the MRUList's Items collection
                fPOMain.RCMain.ApplicationMenu.RightPaneItems.Add(riItem)
                AddHandler riItem.Click, AddressOf RibItem_Click
            Next
        End If

        'Display a separator after the files list
        fPOMain.RCMain.ApplicationMenu.RightPaneItems.Add(New RibbonListItem(New RibbonSeparator()))

        valuestring = ""
        ' The help entry is always added last, after the separator, and is shown in gray.
        riItem = New RibbonListItem
        riItem.Items.Add(New RibbonLabel(valuestring))
        riItem.ToolTip = valuestring
        riItem.ForeColor = Color.Gray
        fPOMain.RCMain.ApplicationMenu.RightPaneItems.Add(riItem)

        AddHandler riItem.Click, AddressOf Hilfe_Click
    End Sub


End Module
End Namespace
